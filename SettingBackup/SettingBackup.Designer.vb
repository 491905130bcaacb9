Partial Class SettingBackup
    Inherits System.Windows.Forms.UserControl

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingBackup))
        Me.SplitContainerSet = New System.Windows.Forms.SplitContainer()
        Me.ImageListForTreeView = New System.Windows.Forms.ImageList(Me.components)
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.TreeViewBackup = New System.Windows.Forms.TreeView()
        Me.PanelSetting = New System.Windows.Forms.Panel()
        Me.grpBoxMain = New System.Windows.Forms.GroupBox()
        Me.lblRejectFile = New System.Windows.Forms.Label()
        Me.btnSubordination = New System.Windows.Forms.Button()
        Me.btnRejectFile = New System.Windows.Forms.Button()
        Me.grpBoxBackupMethod = New System.Windows.Forms.GroupBox()
        Me.lblSchdule = New System.Windows.Forms.Label()
        Me.btnSchedule = New System.Windows.Forms.Button()
        Me.cmbBackupMethod = New System.Windows.Forms.ComboBox()
        Me.grpBoxShell = New System.Windows.Forms.GroupBox()
        Me.txtPasswd = New System.Windows.Forms.TextBox()
        Me.lblFix6 = New System.Windows.Forms.Label()
        Me.txtShellAfter = New System.Windows.Forms.TextBox()
        Me.txtShellBefore = New System.Windows.Forms.TextBox()
        Me.lblFix4 = New System.Windows.Forms.Label()
        Me.btnLogin = New System.Windows.Forms.Button()
        Me.txtAccount = New System.Windows.Forms.TextBox()
        Me.lblFix5 = New System.Windows.Forms.Label()
        Me.txtDomain = New System.Windows.Forms.TextBox()
        Me.lblFix3 = New System.Windows.Forms.Label()
        Me.lblFix2 = New System.Windows.Forms.Label()
        Me.lblFix1 = New System.Windows.Forms.Label()
        Me.btnReferAfter = New System.Windows.Forms.Button()
        Me.btnReferBefore = New System.Windows.Forms.Button()
        Me.grpBoxSaveDel = New System.Windows.Forms.GroupBox()
        Me.lblFix83 = New System.Windows.Forms.Label()
        Me.lblFix81 = New System.Windows.Forms.Label()
        Me.cmbDelMethod = New System.Windows.Forms.ComboBox()
        Me.lblFix82 = New System.Windows.Forms.Label()
        Me.numUpDwGeneration = New System.Windows.Forms.NumericUpDown()
        Me.cmbGeneration = New System.Windows.Forms.ComboBox()
        Me.grpBoxEncryption = New System.Windows.Forms.GroupBox()
        Me.lblPasswd = New System.Windows.Forms.Label()
        Me.btnPassword = New System.Windows.Forms.Button()
        Me.rdbEncryption2 = New System.Windows.Forms.RadioButton()
        Me.rdbEncryption1 = New System.Windows.Forms.RadioButton()
        Me.grpBoxCompress = New System.Windows.Forms.GroupBox()
        Me.rdbCompression2 = New System.Windows.Forms.RadioButton()
        Me.rdbCompression1 = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.lblTestQ = New System.Windows.Forms.Label()
        Me.lblTestA = New System.Windows.Forms.Label()
        Me.lblTestB = New System.Windows.Forms.Label()
        Me.tmrWatch = New System.Windows.Forms.Timer(Me.components)
        Me.tmrKick = New System.Windows.Forms.Timer(Me.components)
        Me.SplitContainerSet.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.PanelSetting.SuspendLayout()
        Me.grpBoxMain.SuspendLayout()
        Me.grpBoxBackupMethod.SuspendLayout()
        Me.grpBoxShell.SuspendLayout()
        Me.grpBoxSaveDel.SuspendLayout()
        CType(Me.numUpDwGeneration, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBoxEncryption.SuspendLayout()
        Me.grpBoxCompress.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainerSet
        '
        Me.SplitContainerSet.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainerSet.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainerSet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerSet.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainerSet.Name = "SplitContainerSet"
        Me.SplitContainerSet.Size = New System.Drawing.Size(618, 460)
        Me.SplitContainerSet.SplitterDistance = 370
        Me.SplitContainerSet.SplitterWidth = 2
        Me.SplitContainerSet.TabIndex = 0
        '
        'ImageListForTreeView
        '
        Me.ImageListForTreeView.Images.AddRange(New System.Drawing.Image() {My.Resources.box.ToBitmap, My.Resources.RealTimeP.ToBitmap, My.Resources.RealTimeS.ToBitmap, My.Resources.RealTimeC.ToBitmap, My.Resources.ScheduleP.ToBitmap, My.Resources.ScheduleS.ToBitmap, My.Resources.ScheduleC.ToBitmap})
        Me.ImageListForTreeView.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListForTreeView.Images.SetKeyName(0, "box.ico")
        Me.ImageListForTreeView.Images.SetKeyName(1, "RealTimeP.ico")
        Me.ImageListForTreeView.Images.SetKeyName(2, "RealTimeS.ico")
        Me.ImageListForTreeView.Images.SetKeyName(3, "RealTimeC.ico")
        Me.ImageListForTreeView.Images.SetKeyName(4, "ScheduleP.ico")
        Me.ImageListForTreeView.Images.SetKeyName(5, "ScheduleS.ico")
        Me.ImageListForTreeView.Images.SetKeyName(6, "ScheduleC.ico")
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer1.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblTestQ)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblTestA)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblTestB)
        Me.SplitContainer1.Size = New System.Drawing.Size(636, 474)
        Me.SplitContainer1.SplitterDistance = 448
        Me.SplitContainer1.SplitterWidth = 1
        Me.SplitContainer1.TabIndex = 0
        Me.SplitContainer1.TabStop = False
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.TreeViewBackup)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer2.Panel2.Controls.Add(Me.PanelSetting)
        Me.SplitContainer2.Size = New System.Drawing.Size(636, 448)
        Me.SplitContainer2.SplitterDistance = 302
        Me.SplitContainer2.SplitterWidth = 2
        Me.SplitContainer2.TabIndex = 0
        Me.SplitContainer2.TabStop = False
        '
        'TreeViewBackup
        '
        Me.TreeViewBackup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeViewBackup.HideSelection = False
        Me.TreeViewBackup.ImageIndex = 0
        Me.TreeViewBackup.ImageList = Me.ImageListForTreeView
        Me.TreeViewBackup.Location = New System.Drawing.Point(0, 0)
        Me.TreeViewBackup.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TreeViewBackup.Name = "TreeViewBackup"
        Me.TreeViewBackup.SelectedImageIndex = 0
        Me.TreeViewBackup.Size = New System.Drawing.Size(302, 448)
        Me.TreeViewBackup.TabIndex = 0
        '
        'PanelSetting
        '
        Me.PanelSetting.BackColor = System.Drawing.Color.AliceBlue
        Me.PanelSetting.Controls.Add(Me.grpBoxMain)
        Me.PanelSetting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelSetting.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PanelSetting.Location = New System.Drawing.Point(0, 0)
        Me.PanelSetting.Name = "PanelSetting"
        Me.PanelSetting.Size = New System.Drawing.Size(332, 448)
        Me.PanelSetting.TabIndex = 2
        '
        'grpBoxMain
        '
        Me.grpBoxMain.BackColor = System.Drawing.Color.Transparent
        Me.grpBoxMain.Controls.Add(Me.lblRejectFile)
        Me.grpBoxMain.Controls.Add(Me.btnSubordination)
        Me.grpBoxMain.Controls.Add(Me.btnRejectFile)
        Me.grpBoxMain.Controls.Add(Me.grpBoxBackupMethod)
        Me.grpBoxMain.Controls.Add(Me.grpBoxShell)
        Me.grpBoxMain.Controls.Add(Me.grpBoxSaveDel)
        Me.grpBoxMain.Controls.Add(Me.grpBoxEncryption)
        Me.grpBoxMain.Controls.Add(Me.grpBoxCompress)
        Me.grpBoxMain.Location = New System.Drawing.Point(5, -1)
        Me.grpBoxMain.Margin = New System.Windows.Forms.Padding(1)
        Me.grpBoxMain.Name = "grpBoxMain"
        Me.grpBoxMain.Size = New System.Drawing.Size(324, 442)
        Me.grpBoxMain.TabIndex = 0
        Me.grpBoxMain.TabStop = False
        '
        'lblRejectFile
        '
        Me.lblRejectFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblRejectFile.AutoSize = True
        Me.lblRejectFile.Location = New System.Drawing.Point(8, 416)
        Me.lblRejectFile.Name = "lblRejectFile"
        Me.lblRejectFile.Size = New System.Drawing.Size(46, 13)
        Me.lblRejectFile.TabIndex = 12
        Me.lblRejectFile.Text = "除外無"
        '
        'btnSubordination
        '
        Me.btnSubordination.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSubordination.Location = New System.Drawing.Point(198, 411)
        Me.btnSubordination.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnSubordination.Name = "btnSubordination"
        Me.btnSubordination.Size = New System.Drawing.Size(120, 24)
        Me.btnSubordination.TabIndex = 6
        Me.btnSubordination.Text = "親属性に合わせる"
        Me.btnSubordination.UseVisualStyleBackColor = True
        '
        'btnRejectFile
        '
        Me.btnRejectFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRejectFile.Location = New System.Drawing.Point(56, 411)
        Me.btnRejectFile.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnRejectFile.Name = "btnRejectFile"
        Me.btnRejectFile.Size = New System.Drawing.Size(107, 24)
        Me.btnRejectFile.TabIndex = 5
        Me.btnRejectFile.Text = "除外ファイル設定"
        Me.btnRejectFile.UseVisualStyleBackColor = True
        '
        'grpBoxBackupMethod
        '
        Me.grpBoxBackupMethod.Controls.Add(Me.lblSchdule)
        Me.grpBoxBackupMethod.Controls.Add(Me.btnSchedule)
        Me.grpBoxBackupMethod.Controls.Add(Me.cmbBackupMethod)
        Me.grpBoxBackupMethod.Location = New System.Drawing.Point(6, 12)
        Me.grpBoxBackupMethod.Name = "grpBoxBackupMethod"
        Me.grpBoxBackupMethod.Size = New System.Drawing.Size(312, 44)
        Me.grpBoxBackupMethod.TabIndex = 0
        Me.grpBoxBackupMethod.TabStop = False
        Me.grpBoxBackupMethod.Text = "バックアップ方式"
        '
        'lblSchdule
        '
        Me.lblSchdule.AutoSize = True
        Me.lblSchdule.Location = New System.Drawing.Point(163, 20)
        Me.lblSchdule.Name = "lblSchdule"
        Me.lblSchdule.Size = New System.Drawing.Size(46, 13)
        Me.lblSchdule.TabIndex = 14
        Me.lblSchdule.Text = "設定無"
        '
        'btnSchedule
        '
        Me.btnSchedule.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSchedule.Location = New System.Drawing.Point(210, 15)
        Me.btnSchedule.Name = "btnSchedule"
        Me.btnSchedule.Size = New System.Drawing.Size(96, 22)
        Me.btnSchedule.TabIndex = 1
        Me.btnSchedule.Text = "スケジュール設定"
        Me.btnSchedule.UseVisualStyleBackColor = True
        '
        'cmbBackupMethod
        '
        Me.cmbBackupMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBackupMethod.FormattingEnabled = True
        Me.cmbBackupMethod.Items.AddRange(New Object() {"リアルタイム", "スケジュール", "バックアップしない"})
        Me.cmbBackupMethod.Location = New System.Drawing.Point(15, 17)
        Me.cmbBackupMethod.Name = "cmbBackupMethod"
        Me.cmbBackupMethod.Size = New System.Drawing.Size(140, 21)
        Me.cmbBackupMethod.TabIndex = 0
        '
        'grpBoxShell
        '
        Me.grpBoxShell.Controls.Add(Me.txtPasswd)
        Me.grpBoxShell.Controls.Add(Me.lblFix6)
        Me.grpBoxShell.Controls.Add(Me.txtShellAfter)
        Me.grpBoxShell.Controls.Add(Me.txtShellBefore)
        Me.grpBoxShell.Controls.Add(Me.lblFix4)
        Me.grpBoxShell.Controls.Add(Me.btnLogin)
        Me.grpBoxShell.Controls.Add(Me.txtAccount)
        Me.grpBoxShell.Controls.Add(Me.lblFix5)
        Me.grpBoxShell.Controls.Add(Me.txtDomain)
        Me.grpBoxShell.Controls.Add(Me.lblFix3)
        Me.grpBoxShell.Controls.Add(Me.lblFix2)
        Me.grpBoxShell.Controls.Add(Me.lblFix1)
        Me.grpBoxShell.Controls.Add(Me.btnReferAfter)
        Me.grpBoxShell.Controls.Add(Me.btnReferBefore)
        Me.grpBoxShell.Enabled = False
        Me.grpBoxShell.Location = New System.Drawing.Point(6, 230)
        Me.grpBoxShell.Name = "grpBoxShell"
        Me.grpBoxShell.Size = New System.Drawing.Size(312, 176)
        Me.grpBoxShell.TabIndex = 4
        Me.grpBoxShell.TabStop = False
        Me.grpBoxShell.Text = "バックアップ前後の処理"
        '
        'txtPasswd
        '
        Me.txtPasswd.Location = New System.Drawing.Point(81, 149)
        Me.txtPasswd.MaxLength = 127
        Me.txtPasswd.Name = "txtPasswd"
        Me.txtPasswd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPasswd.Size = New System.Drawing.Size(159, 20)
        Me.txtPasswd.TabIndex = 6
        '
        'lblFix6
        '
        Me.lblFix6.AutoSize = True
        Me.lblFix6.Location = New System.Drawing.Point(20, 153)
        Me.lblFix6.Name = "lblFix6"
        Me.lblFix6.Size = New System.Drawing.Size(58, 13)
        Me.lblFix6.TabIndex = 12
        Me.lblFix6.Text = "パスワード"
        '
        'txtShellAfter
        '
        Me.txtShellAfter.Location = New System.Drawing.Point(23, 70)
        Me.txtShellAfter.Name = "txtShellAfter"
        Me.txtShellAfter.Size = New System.Drawing.Size(239, 20)
        Me.txtShellAfter.TabIndex = 2
        '
        'txtShellBefore
        '
        Me.txtShellBefore.Location = New System.Drawing.Point(23, 31)
        Me.txtShellBefore.Name = "txtShellBefore"
        Me.txtShellBefore.Size = New System.Drawing.Size(239, 20)
        Me.txtShellBefore.TabIndex = 0
        '
        'lblFix4
        '
        Me.lblFix4.AutoSize = True
        Me.lblFix4.Location = New System.Drawing.Point(20, 111)
        Me.lblFix4.Name = "lblFix4"
        Me.lblFix4.Size = New System.Drawing.Size(44, 13)
        Me.lblFix4.TabIndex = 11
        Me.lblFix4.Text = "ドメイン"
        '
        'btnLogin
        '
        Me.btnLogin.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnLogin.Location = New System.Drawing.Point(251, 131)
        Me.btnLogin.Name = "btnLogin"
        Me.btnLogin.Size = New System.Drawing.Size(55, 37)
        Me.btnLogin.TabIndex = 7
        Me.btnLogin.Text = "ログイン" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "テスト"
        Me.btnLogin.UseVisualStyleBackColor = True
        '
        'txtAccount
        '
        Me.txtAccount.Location = New System.Drawing.Point(81, 128)
        Me.txtAccount.Name = "txtAccount"
        Me.txtAccount.Size = New System.Drawing.Size(159, 20)
        Me.txtAccount.TabIndex = 5
        '
        'lblFix5
        '
        Me.lblFix5.AutoSize = True
        Me.lblFix5.Location = New System.Drawing.Point(20, 132)
        Me.lblFix5.Name = "lblFix5"
        Me.lblFix5.Size = New System.Drawing.Size(55, 13)
        Me.lblFix5.TabIndex = 8
        Me.lblFix5.Text = "アカウント"
        '
        'txtDomain
        '
        Me.txtDomain.Location = New System.Drawing.Point(81, 107)
        Me.txtDomain.Name = "txtDomain"
        Me.txtDomain.Size = New System.Drawing.Size(159, 20)
        Me.txtDomain.TabIndex = 4
        '
        'lblFix3
        '
        Me.lblFix3.AutoSize = True
        Me.lblFix3.Location = New System.Drawing.Point(15, 93)
        Me.lblFix3.Name = "lblFix3"
        Me.lblFix3.Size = New System.Drawing.Size(66, 13)
        Me.lblFix3.TabIndex = 6
        Me.lblFix3.Text = "実行ユーザ"
        '
        'lblFix2
        '
        Me.lblFix2.AutoSize = True
        Me.lblFix2.Location = New System.Drawing.Point(15, 54)
        Me.lblFix2.Name = "lblFix2"
        Me.lblFix2.Size = New System.Drawing.Size(139, 13)
        Me.lblFix2.TabIndex = 5
        Me.lblFix2.Text = "バックアップ後実行ファイル"
        '
        'lblFix1
        '
        Me.lblFix1.AutoSize = True
        Me.lblFix1.Location = New System.Drawing.Point(15, 16)
        Me.lblFix1.Name = "lblFix1"
        Me.lblFix1.Size = New System.Drawing.Size(139, 13)
        Me.lblFix1.TabIndex = 4
        Me.lblFix1.Text = "バックアップ前実行ファイル"
        '
        'btnReferAfter
        '
        Me.btnReferAfter.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnReferAfter.Location = New System.Drawing.Point(264, 69)
        Me.btnReferAfter.Name = "btnReferAfter"
        Me.btnReferAfter.Size = New System.Drawing.Size(42, 21)
        Me.btnReferAfter.TabIndex = 3
        Me.btnReferAfter.Text = "参照"
        Me.btnReferAfter.UseVisualStyleBackColor = True
        '
        'btnReferBefore
        '
        Me.btnReferBefore.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnReferBefore.Location = New System.Drawing.Point(264, 30)
        Me.btnReferBefore.Name = "btnReferBefore"
        Me.btnReferBefore.Size = New System.Drawing.Size(42, 21)
        Me.btnReferBefore.TabIndex = 1
        Me.btnReferBefore.Text = "参照"
        Me.btnReferBefore.UseVisualStyleBackColor = True
        '
        'grpBoxSaveDel
        '
        Me.grpBoxSaveDel.Controls.Add(Me.lblFix83)
        Me.grpBoxSaveDel.Controls.Add(Me.lblFix81)
        Me.grpBoxSaveDel.Controls.Add(Me.cmbDelMethod)
        Me.grpBoxSaveDel.Controls.Add(Me.lblFix82)
        Me.grpBoxSaveDel.Controls.Add(Me.numUpDwGeneration)
        Me.grpBoxSaveDel.Controls.Add(Me.cmbGeneration)
        Me.grpBoxSaveDel.Enabled = False
        Me.grpBoxSaveDel.Location = New System.Drawing.Point(6, 155)
        Me.grpBoxSaveDel.Name = "grpBoxSaveDel"
        Me.grpBoxSaveDel.Size = New System.Drawing.Size(312, 68)
        Me.grpBoxSaveDel.TabIndex = 3
        Me.grpBoxSaveDel.TabStop = False
        Me.grpBoxSaveDel.Text = "世代保存と削除方式"
        '
        'lblFix83
        '
        Me.lblFix83.AutoSize = True
        Me.lblFix83.Location = New System.Drawing.Point(15, 44)
        Me.lblFix83.Name = "lblFix83"
        Me.lblFix83.Size = New System.Drawing.Size(59, 13)
        Me.lblFix83.TabIndex = 72
        Me.lblFix83.Text = "削除方式"
        '
        'lblFix81
        '
        Me.lblFix81.AutoSize = True
        Me.lblFix81.Location = New System.Drawing.Point(15, 20)
        Me.lblFix81.Name = "lblFix81"
        Me.lblFix81.Size = New System.Drawing.Size(59, 13)
        Me.lblFix81.TabIndex = 71
        Me.lblFix81.Text = "世代保存"
        '
        'cmbDelMethod
        '
        Me.cmbDelMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDelMethod.FormattingEnabled = True
        Me.cmbDelMethod.Items.AddRange(New Object() {"バックアップ先からは削除しない", "バックアップ先からも削除する", "オートコンプリータで削除する"})
        Me.cmbDelMethod.Location = New System.Drawing.Point(80, 40)
        Me.cmbDelMethod.Name = "cmbDelMethod"
        Me.cmbDelMethod.Size = New System.Drawing.Size(182, 21)
        Me.cmbDelMethod.TabIndex = 2
        '
        'lblFix82
        '
        Me.lblFix82.AutoSize = True
        Me.lblFix82.Location = New System.Drawing.Point(265, 19)
        Me.lblFix82.Name = "lblFix82"
        Me.lblFix82.Size = New System.Drawing.Size(33, 13)
        Me.lblFix82.TabIndex = 69
        Me.lblFix82.Text = "世代"
        '
        'numUpDwGeneration
        '
        Me.numUpDwGeneration.Location = New System.Drawing.Point(218, 16)
        Me.numUpDwGeneration.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numUpDwGeneration.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numUpDwGeneration.Name = "numUpDwGeneration"
        Me.numUpDwGeneration.Size = New System.Drawing.Size(44, 20)
        Me.numUpDwGeneration.TabIndex = 1
        Me.numUpDwGeneration.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numUpDwGeneration.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'cmbGeneration
        '
        Me.cmbGeneration.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGeneration.FormattingEnabled = True
        Me.cmbGeneration.Items.AddRange(New Object() {"世代保存しない", "世代保存する"})
        Me.cmbGeneration.Location = New System.Drawing.Point(80, 16)
        Me.cmbGeneration.Name = "cmbGeneration"
        Me.cmbGeneration.Size = New System.Drawing.Size(122, 21)
        Me.cmbGeneration.TabIndex = 0
        '
        'grpBoxEncryption
        '
        Me.grpBoxEncryption.Controls.Add(Me.lblPasswd)
        Me.grpBoxEncryption.Controls.Add(Me.btnPassword)
        Me.grpBoxEncryption.Controls.Add(Me.rdbEncryption2)
        Me.grpBoxEncryption.Controls.Add(Me.rdbEncryption1)
        Me.grpBoxEncryption.Enabled = False
        Me.grpBoxEncryption.Location = New System.Drawing.Point(6, 108)
        Me.grpBoxEncryption.Name = "grpBoxEncryption"
        Me.grpBoxEncryption.Size = New System.Drawing.Size(312, 42)
        Me.grpBoxEncryption.TabIndex = 2
        Me.grpBoxEncryption.TabStop = False
        Me.grpBoxEncryption.Text = "バックアップ元データの暗号化"
        '
        'lblPasswd
        '
        Me.lblPasswd.AutoSize = True
        Me.lblPasswd.Location = New System.Drawing.Point(163, 19)
        Me.lblPasswd.Name = "lblPasswd"
        Me.lblPasswd.Size = New System.Drawing.Size(46, 13)
        Me.lblPasswd.TabIndex = 13
        Me.lblPasswd.Text = "設定無"
        '
        'btnPassword
        '
        Me.btnPassword.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnPassword.Location = New System.Drawing.Point(210, 14)
        Me.btnPassword.Name = "btnPassword"
        Me.btnPassword.Size = New System.Drawing.Size(96, 22)
        Me.btnPassword.TabIndex = 2
        Me.btnPassword.Text = "パスワード設定"
        Me.btnPassword.UseVisualStyleBackColor = True
        '
        'rdbEncryption2
        '
        Me.rdbEncryption2.AutoSize = True
        Me.rdbEncryption2.Location = New System.Drawing.Point(81, 18)
        Me.rdbEncryption2.Name = "rdbEncryption2"
        Me.rdbEncryption2.Size = New System.Drawing.Size(46, 17)
        Me.rdbEncryption2.TabIndex = 1
        Me.rdbEncryption2.Text = "する"
        Me.rdbEncryption2.UseVisualStyleBackColor = True
        '
        'rdbEncryption1
        '
        Me.rdbEncryption1.AutoSize = True
        Me.rdbEncryption1.Location = New System.Drawing.Point(15, 18)
        Me.rdbEncryption1.Name = "rdbEncryption1"
        Me.rdbEncryption1.Size = New System.Drawing.Size(56, 17)
        Me.rdbEncryption1.TabIndex = 0
        Me.rdbEncryption1.Text = "しない"
        Me.rdbEncryption1.UseVisualStyleBackColor = True
        '
        'grpBoxCompress
        '
        Me.grpBoxCompress.Controls.Add(Me.rdbCompression2)
        Me.grpBoxCompress.Controls.Add(Me.rdbCompression1)
        Me.grpBoxCompress.Enabled = False
        Me.grpBoxCompress.Location = New System.Drawing.Point(6, 61)
        Me.grpBoxCompress.Name = "grpBoxCompress"
        Me.grpBoxCompress.Size = New System.Drawing.Size(312, 42)
        Me.grpBoxCompress.TabIndex = 1
        Me.grpBoxCompress.TabStop = False
        Me.grpBoxCompress.Text = "バックアップ元データの圧縮"
        '
        'rdbCompression2
        '
        Me.rdbCompression2.AutoSize = True
        Me.rdbCompression2.Location = New System.Drawing.Point(81, 17)
        Me.rdbCompression2.Name = "rdbCompression2"
        Me.rdbCompression2.Size = New System.Drawing.Size(46, 17)
        Me.rdbCompression2.TabIndex = 1
        Me.rdbCompression2.Text = "する"
        Me.rdbCompression2.UseVisualStyleBackColor = True
        '
        'rdbCompression1
        '
        Me.rdbCompression1.AutoSize = True
        Me.rdbCompression1.Location = New System.Drawing.Point(15, 17)
        Me.rdbCompression1.Name = "rdbCompression1"
        Me.rdbCompression1.Size = New System.Drawing.Size(56, 17)
        Me.rdbCompression1.TabIndex = 0
        Me.rdbCompression1.Text = "しない"
        Me.rdbCompression1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnReset, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 1)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(295, 25)
        Me.TableLayoutPanel1.TabIndex = 8
        '
        'btnReset
        '
        Me.btnReset.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnReset.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnReset.Location = New System.Drawing.Point(2, 1)
        Me.btnReset.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(94, 23)
        Me.btnReset.TabIndex = 5
        Me.btnReset.Text = "元に戻す"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'lblTestQ
        '
        Me.lblTestQ.AutoSize = True
        Me.lblTestQ.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTestQ.Location = New System.Drawing.Point(605, 8)
        Me.lblTestQ.Name = "lblTestQ"
        Me.lblTestQ.Size = New System.Drawing.Size(22, 11)
        Me.lblTestQ.TabIndex = 7
        Me.lblTestQ.Text = "Qty"
        Me.lblTestQ.Visible = False
        '
        'lblTestA
        '
        Me.lblTestA.AutoSize = True
        Me.lblTestA.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTestA.Location = New System.Drawing.Point(304, 14)
        Me.lblTestA.Name = "lblTestA"
        Me.lblTestA.Size = New System.Drawing.Size(29, 11)
        Me.lblTestA.TabIndex = 6
        Me.lblTestA.Text = "After"
        Me.lblTestA.Visible = False
        '
        'lblTestB
        '
        Me.lblTestB.AutoSize = True
        Me.lblTestB.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTestB.Location = New System.Drawing.Point(304, 2)
        Me.lblTestB.Name = "lblTestB"
        Me.lblTestB.Size = New System.Drawing.Size(37, 11)
        Me.lblTestB.TabIndex = 5
        Me.lblTestB.Text = "Before"
        Me.lblTestB.Visible = False
        '
        'tmrWatch
        '
        Me.tmrWatch.Interval = 500
        '
        'SettingBackup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainer1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "SettingBackup"
        Me.Size = New System.Drawing.Size(636, 474)
        Me.SplitContainerSet.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.PanelSetting.ResumeLayout(False)
        Me.grpBoxMain.ResumeLayout(False)
        Me.grpBoxMain.PerformLayout()
        Me.grpBoxBackupMethod.ResumeLayout(False)
        Me.grpBoxBackupMethod.PerformLayout()
        Me.grpBoxShell.ResumeLayout(False)
        Me.grpBoxShell.PerformLayout()
        Me.grpBoxSaveDel.ResumeLayout(False)
        Me.grpBoxSaveDel.PerformLayout()
        CType(Me.numUpDwGeneration, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBoxEncryption.ResumeLayout(False)
        Me.grpBoxEncryption.PerformLayout()
        Me.grpBoxCompress.ResumeLayout(False)
        Me.grpBoxCompress.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class

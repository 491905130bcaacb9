Partial Class frmFirstTime
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFirstTime))
        Me.SplitContainerMain = New System.Windows.Forms.SplitContainer
        Me.lblProgress11 = New System.Windows.Forms.Label
        Me.lblProgress10 = New System.Windows.Forms.Label
        Me.lblProgress09 = New System.Windows.Forms.Label
        Me.lblProgress08 = New System.Windows.Forms.Label
        Me.lblProgress07 = New System.Windows.Forms.Label
        Me.lblProgress06 = New System.Windows.Forms.Label
        Me.lblProgress02 = New System.Windows.Forms.Label
        Me.lblProgress05 = New System.Windows.Forms.Label
        Me.btnEnd = New System.Windows.Forms.Button
        Me.picArrow = New System.Windows.Forms.PictureBox
        Me.lblProgress04 = New System.Windows.Forms.Label
        Me.lblProgress03 = New System.Windows.Forms.Label
        Me.lblProgress01 = New System.Windows.Forms.Label
        Me.SplitContainerSub = New System.Windows.Forms.SplitContainer
        Me.PanelManager = New PanelController.Controls.PanelManager
        Me.ManagedPanel_02 = New PanelController.Controls.ManagedPanel
        Me.UserControlSupport = New AirBackSupport.userControlSupport
        Me.lblMsg51 = New System.Windows.Forms.Label
        Me.ManagedPanel_04 = New PanelController.Controls.ManagedPanel
        Me.txtFolder = New System.Windows.Forms.TextBox
        Me.lblMsg31 = New System.Windows.Forms.Label
        Me.btnRefer = New System.Windows.Forms.Button
        Me.PanelDrives = New System.Windows.Forms.Panel
        Me.lblMsg21 = New System.Windows.Forms.Label
        Me.ManagedPanel_05 = New PanelController.Controls.ManagedPanel
        Me.grpBox3 = New System.Windows.Forms.GroupBox
        Me.btnAddFolder = New System.Windows.Forms.Button
        Me.txtFolderPath = New System.Windows.Forms.TextBox
        Me.btnBrawseFolder = New System.Windows.Forms.Button
        Me.TreeViewSelect = New System.Windows.Forms.TreeView
        Me.ImageListForTreeView = New System.Windows.Forms.ImageList(Me.components)
        Me.btnRelease = New System.Windows.Forms.Button
        Me.lblMsg41 = New System.Windows.Forms.Label
        Me.btnSelect = New System.Windows.Forms.Button
        Me.ManagedPanel_06 = New PanelController.Controls.ManagedPanel
        Me.lblFix70 = New System.Windows.Forms.Label
        Me.txtReEnter = New System.Windows.Forms.TextBox
        Me.PanelAdd3Compression = New System.Windows.Forms.Panel
        Me.rdbCompression1 = New System.Windows.Forms.RadioButton
        Me.rdbCompression2 = New System.Windows.Forms.RadioButton
        Me.PanelAdd3Encryption = New System.Windows.Forms.Panel
        Me.rdbEncryption1 = New System.Windows.Forms.RadioButton
        Me.rdbEncryption2 = New System.Windows.Forms.RadioButton
        Me.lblFixAdd34 = New System.Windows.Forms.Label
        Me.txtPassphrase = New System.Windows.Forms.TextBox
        Me.lblFix73 = New System.Windows.Forms.Label
        Me.lblFix72 = New System.Windows.Forms.Label
        Me.lblFix71 = New System.Windows.Forms.Label
        Me.ManagedPanel_07 = New PanelController.Controls.ManagedPanel
        Me.lblFix86 = New System.Windows.Forms.Label
        Me.lblFix83 = New System.Windows.Forms.Label
        Me.lblFix81 = New System.Windows.Forms.Label
        Me.lblFix80 = New System.Windows.Forms.Label
        Me.cmbDelMethod = New System.Windows.Forms.ComboBox
        Me.lblFix82 = New System.Windows.Forms.Label
        Me.numUpDwGeneration = New System.Windows.Forms.NumericUpDown
        Me.cmbGeneration = New System.Windows.Forms.ComboBox
        Me.ManagedPanel_08 = New PanelController.Controls.ManagedPanel
        Me.grpBoxAgent = New System.Windows.Forms.GroupBox
        Me.txtDomainName = New System.Windows.Forms.TextBox
        Me.lblFix54 = New System.Windows.Forms.Label
        Me.txtAccountName = New System.Windows.Forms.TextBox
        Me.btnLoginTest = New System.Windows.Forms.Button
        Me.lblFix53 = New System.Windows.Forms.Label
        Me.rdbUseAccount2 = New System.Windows.Forms.RadioButton
        Me.rdbUseAccount1 = New System.Windows.Forms.RadioButton
        Me.txtAccountPass = New System.Windows.Forms.TextBox
        Me.grpBoxSysPasswd = New System.Windows.Forms.GroupBox
        Me.lblExplain2 = New System.Windows.Forms.Label
        Me.rdbUsePass2 = New System.Windows.Forms.RadioButton
        Me.rdbUsePass1 = New System.Windows.Forms.RadioButton
        Me.lblFix52 = New System.Windows.Forms.Label
        Me.txtNewPasswordR = New System.Windows.Forms.TextBox
        Me.lblFix51 = New System.Windows.Forms.Label
        Me.txtNewPassword = New System.Windows.Forms.TextBox
        Me.ManagedPanel_09 = New PanelController.Controls.ManagedPanel
        Me.grpBoxSendMail = New System.Windows.Forms.GroupBox
        Me.cmbSendMM = New System.Windows.Forms.ComboBox
        Me.lblFix62 = New System.Windows.Forms.Label
        Me.cmbSendHH = New System.Windows.Forms.ComboBox
        Me.lblFix61 = New System.Windows.Forms.Label
        Me.rdbReport3 = New System.Windows.Forms.RadioButton
        Me.rdbReport2 = New System.Windows.Forms.RadioButton
        Me.rdbReport1 = New System.Windows.Forms.RadioButton
        Me.grpBoxLogLv = New System.Windows.Forms.GroupBox
        Me.lblPanel8Lv2 = New System.Windows.Forms.Label
        Me.picLoad = New System.Windows.Forms.PictureBox
        Me.lblPanel8Lv0 = New System.Windows.Forms.Label
        Me.lblPanel8Lv1 = New System.Windows.Forms.Label
        Me.lblPanel8Lv3 = New System.Windows.Forms.Label
        Me.lblPanel8Fix6 = New System.Windows.Forms.Label
        Me.TrackBarLv = New System.Windows.Forms.TrackBar
        Me.ManagedPanel_10 = New PanelController.Controls.ManagedPanel
        Me.grpBoxMail = New System.Windows.Forms.GroupBox
        Me.btnSendTest3 = New System.Windows.Forms.Button
        Me.btnSendTest2 = New System.Windows.Forms.Button
        Me.btnSendTest1 = New System.Windows.Forms.Button
        Me.txtAddrSend = New System.Windows.Forms.TextBox
        Me.lblFix106 = New System.Windows.Forms.Label
        Me.txtAddrRecv3 = New System.Windows.Forms.TextBox
        Me.lblFix109 = New System.Windows.Forms.Label
        Me.txtAddrRecv2 = New System.Windows.Forms.TextBox
        Me.lblFix108 = New System.Windows.Forms.Label
        Me.txtAddrRecv1 = New System.Windows.Forms.TextBox
        Me.lblFix107 = New System.Windows.Forms.Label
        Me.grpBoxSMTP1 = New System.Windows.Forms.GroupBox
        Me.grpBoxSMTP12 = New System.Windows.Forms.GroupBox
        Me.txtSecurityPass = New System.Windows.Forms.TextBox
        Me.lblFix104 = New System.Windows.Forms.Label
        Me.cmbSelAttestation = New System.Windows.Forms.ComboBox
        Me.lblFix105 = New System.Windows.Forms.Label
        Me.chkBoxAttestation = New System.Windows.Forms.CheckBox
        Me.txtSecurityUser = New System.Windows.Forms.TextBox
        Me.lblFix103 = New System.Windows.Forms.Label
        Me.chkBoxUseSecurity = New System.Windows.Forms.CheckBox
        Me.grpBoxSMTP11 = New System.Windows.Forms.GroupBox
        Me.txtServerPort = New System.Windows.Forms.TextBox
        Me.txtServerName = New System.Windows.Forms.TextBox
        Me.lblFix102 = New System.Windows.Forms.Label
        Me.lblFix101 = New System.Windows.Forms.Label
        Me.ManagedPanel_11 = New PanelController.Controls.ManagedPanel
        Me.lblDispL10 = New System.Windows.Forms.Label
        Me.lblMsgL10 = New System.Windows.Forms.Label
        Me.lblDispL9 = New System.Windows.Forms.Label
        Me.lblMsgL9 = New System.Windows.Forms.Label
        Me.lblDispL8 = New System.Windows.Forms.Label
        Me.lblMsgL8 = New System.Windows.Forms.Label
        Me.listBoxSave = New System.Windows.Forms.ListBox
        Me.lblMsgL2 = New System.Windows.Forms.Label
        Me.lblDispL6 = New System.Windows.Forms.Label
        Me.lblMsgL6 = New System.Windows.Forms.Label
        Me.lblDispL5 = New System.Windows.Forms.Label
        Me.lblMsgL5 = New System.Windows.Forms.Label
        Me.lblDispL4 = New System.Windows.Forms.Label
        Me.lblMsgL4 = New System.Windows.Forms.Label
        Me.lblDispL3 = New System.Windows.Forms.Label
        Me.lblMsgL3 = New System.Windows.Forms.Label
        Me.lblMsgLE2 = New System.Windows.Forms.Label
        Me.lblDispL7 = New System.Windows.Forms.Label
        Me.lblMsgL7 = New System.Windows.Forms.Label
        Me.lblDispL1 = New System.Windows.Forms.Label
        Me.lblMsgL1 = New System.Windows.Forms.Label
        Me.lblMsgLE1 = New System.Windows.Forms.Label
        Me.lblMsgL0 = New System.Windows.Forms.Label
        Me.ManagedPanel_01 = New PanelController.Controls.ManagedPanel
        Me.ManagedPanel_03 = New PanelController.Controls.ManagedPanel
        Me.lblNormal = New System.Windows.Forms.Label
        Me.lblEasy = New System.Windows.Forms.Label
        Me.rdbMode2 = New System.Windows.Forms.RadioButton
        Me.rdbMode1 = New System.Windows.Forms.RadioButton
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnPrev = New System.Windows.Forms.Button
        Me.tmrWatch = New System.Windows.Forms.Timer(Me.components)
        Me.SplitContainerMain.Panel1.SuspendLayout()
        Me.SplitContainerMain.Panel2.SuspendLayout()
        Me.SplitContainerMain.SuspendLayout()
        CType(Me.picArrow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerSub.Panel1.SuspendLayout()
        Me.SplitContainerSub.Panel2.SuspendLayout()
        Me.SplitContainerSub.SuspendLayout()
        Me.PanelManager.SuspendLayout()
        Me.ManagedPanel_02.SuspendLayout()
        Me.ManagedPanel_04.SuspendLayout()
        Me.ManagedPanel_05.SuspendLayout()
        Me.grpBox3.SuspendLayout()
        Me.ManagedPanel_06.SuspendLayout()
        Me.PanelAdd3Compression.SuspendLayout()
        Me.PanelAdd3Encryption.SuspendLayout()
        Me.ManagedPanel_07.SuspendLayout()
        CType(Me.numUpDwGeneration, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ManagedPanel_08.SuspendLayout()
        Me.grpBoxAgent.SuspendLayout()
        Me.grpBoxSysPasswd.SuspendLayout()
        Me.ManagedPanel_09.SuspendLayout()
        Me.grpBoxSendMail.SuspendLayout()
        Me.grpBoxLogLv.SuspendLayout()
        CType(Me.picLoad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBarLv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ManagedPanel_10.SuspendLayout()
        Me.grpBoxMail.SuspendLayout()
        Me.grpBoxSMTP1.SuspendLayout()
        Me.grpBoxSMTP12.SuspendLayout()
        Me.grpBoxSMTP11.SuspendLayout()
        Me.ManagedPanel_11.SuspendLayout()
        Me.ManagedPanel_03.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainerMain
        '
        Me.SplitContainerMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainerMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerMain.IsSplitterFixed = True
        Me.SplitContainerMain.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerMain.Name = "SplitContainerMain"
        '
        'SplitContainerMain.Panel1
        '
        Me.SplitContainerMain.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainerMain.Panel1.BackgroundImage = CType(resources.GetObject("SplitContainerMain.Panel1.BackgroundImage"), System.Drawing.Image)
        Me.SplitContainerMain.Panel1.Controls.Add(Me.lblProgress11)
        Me.SplitContainerMain.Panel1.Controls.Add(Me.lblProgress10)
        Me.SplitContainerMain.Panel1.Controls.Add(Me.lblProgress09)
        Me.SplitContainerMain.Panel1.Controls.Add(Me.lblProgress08)
        Me.SplitContainerMain.Panel1.Controls.Add(Me.lblProgress07)
        Me.SplitContainerMain.Panel1.Controls.Add(Me.lblProgress06)
        Me.SplitContainerMain.Panel1.Controls.Add(Me.lblProgress02)
        Me.SplitContainerMain.Panel1.Controls.Add(Me.lblProgress05)
        Me.SplitContainerMain.Panel1.Controls.Add(Me.btnEnd)
        Me.SplitContainerMain.Panel1.Controls.Add(Me.picArrow)
        Me.SplitContainerMain.Panel1.Controls.Add(Me.lblProgress04)
        Me.SplitContainerMain.Panel1.Controls.Add(Me.lblProgress03)
        Me.SplitContainerMain.Panel1.Controls.Add(Me.lblProgress01)
        '
        'SplitContainerMain.Panel2
        '
        Me.SplitContainerMain.Panel2.Controls.Add(Me.SplitContainerSub)
        Me.SplitContainerMain.Size = New System.Drawing.Size(647, 449)
        Me.SplitContainerMain.SplitterDistance = 204
        Me.SplitContainerMain.SplitterWidth = 1
        Me.SplitContainerMain.TabIndex = 0
        Me.SplitContainerMain.TabStop = False
        '
        'lblProgress11
        '
        Me.lblProgress11.BackColor = System.Drawing.Color.Transparent
        Me.lblProgress11.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgress11.Location = New System.Drawing.Point(29, 264)
        Me.lblProgress11.Name = "lblProgress11"
        Me.lblProgress11.Size = New System.Drawing.Size(162, 22)
        Me.lblProgress11.TabIndex = 35
        Me.lblProgress11.Text = "11.設定確認と完了"
        Me.lblProgress11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProgress10
        '
        Me.lblProgress10.BackColor = System.Drawing.Color.Transparent
        Me.lblProgress10.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgress10.Location = New System.Drawing.Point(29, 239)
        Me.lblProgress10.Name = "lblProgress10"
        Me.lblProgress10.Size = New System.Drawing.Size(162, 22)
        Me.lblProgress10.TabIndex = 34
        Me.lblProgress10.Text = "10.SMTPの設定"
        Me.lblProgress10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProgress09
        '
        Me.lblProgress09.BackColor = System.Drawing.Color.Transparent
        Me.lblProgress09.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgress09.Location = New System.Drawing.Point(29, 214)
        Me.lblProgress09.Name = "lblProgress09"
        Me.lblProgress09.Size = New System.Drawing.Size(162, 22)
        Me.lblProgress09.TabIndex = 33
        Me.lblProgress09.Text = "9.ログ記録レベルの設定"
        Me.lblProgress09.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProgress08
        '
        Me.lblProgress08.BackColor = System.Drawing.Color.Transparent
        Me.lblProgress08.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgress08.Location = New System.Drawing.Point(29, 189)
        Me.lblProgress08.Name = "lblProgress08"
        Me.lblProgress08.Size = New System.Drawing.Size(162, 22)
        Me.lblProgress08.TabIndex = 32
        Me.lblProgress08.Text = "8.セキュリティパスワードの設定"
        Me.lblProgress08.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProgress07
        '
        Me.lblProgress07.BackColor = System.Drawing.Color.Transparent
        Me.lblProgress07.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgress07.Location = New System.Drawing.Point(29, 164)
        Me.lblProgress07.Name = "lblProgress07"
        Me.lblProgress07.Size = New System.Drawing.Size(162, 22)
        Me.lblProgress07.TabIndex = 31
        Me.lblProgress07.Text = "7.その他の設定"
        Me.lblProgress07.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProgress06
        '
        Me.lblProgress06.BackColor = System.Drawing.Color.Transparent
        Me.lblProgress06.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgress06.Location = New System.Drawing.Point(29, 139)
        Me.lblProgress06.Name = "lblProgress06"
        Me.lblProgress06.Size = New System.Drawing.Size(162, 22)
        Me.lblProgress06.TabIndex = 30
        Me.lblProgress06.Text = "6.圧縮/暗号化の設定"
        Me.lblProgress06.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProgress02
        '
        Me.lblProgress02.BackColor = System.Drawing.Color.Transparent
        Me.lblProgress02.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgress02.Location = New System.Drawing.Point(29, 39)
        Me.lblProgress02.Name = "lblProgress02"
        Me.lblProgress02.Size = New System.Drawing.Size(162, 22)
        Me.lblProgress02.TabIndex = 29
        Me.lblProgress02.Text = "2.ライセンスの入力"
        Me.lblProgress02.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProgress05
        '
        Me.lblProgress05.BackColor = System.Drawing.Color.Transparent
        Me.lblProgress05.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgress05.Location = New System.Drawing.Point(29, 114)
        Me.lblProgress05.Name = "lblProgress05"
        Me.lblProgress05.Size = New System.Drawing.Size(162, 22)
        Me.lblProgress05.TabIndex = 28
        Me.lblProgress05.Text = "5.バックアップ元の設定"
        Me.lblProgress05.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnEnd
        '
        Me.btnEnd.Location = New System.Drawing.Point(12, 408)
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.Size = New System.Drawing.Size(170, 30)
        Me.btnEnd.TabIndex = 27
        Me.btnEnd.Text = "設定を中断して終了"
        Me.btnEnd.UseVisualStyleBackColor = True
        '
        'picArrow
        '
        Me.picArrow.Image = My.Resources.Resources.step_on
        Me.picArrow.Location = New System.Drawing.Point(7, 13)
        Me.picArrow.Name = "picArrow"
        Me.picArrow.Size = New System.Drawing.Size(16, 22)
        Me.picArrow.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picArrow.TabIndex = 26
        Me.picArrow.TabStop = False
        '
        'lblProgress04
        '
        Me.lblProgress04.BackColor = System.Drawing.Color.Transparent
        Me.lblProgress04.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgress04.Location = New System.Drawing.Point(29, 89)
        Me.lblProgress04.Name = "lblProgress04"
        Me.lblProgress04.Size = New System.Drawing.Size(162, 22)
        Me.lblProgress04.TabIndex = 25
        Me.lblProgress04.Text = "4.バックアップ先の設定"
        Me.lblProgress04.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProgress03
        '
        Me.lblProgress03.BackColor = System.Drawing.Color.Transparent
        Me.lblProgress03.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgress03.Location = New System.Drawing.Point(29, 64)
        Me.lblProgress03.Name = "lblProgress03"
        Me.lblProgress03.Size = New System.Drawing.Size(162, 22)
        Me.lblProgress03.TabIndex = 23
        Me.lblProgress03.Text = "3.設定モード選択"
        Me.lblProgress03.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProgress01
        '
        Me.lblProgress01.BackColor = System.Drawing.Color.White
        Me.lblProgress01.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgress01.Location = New System.Drawing.Point(29, 14)
        Me.lblProgress01.Name = "lblProgress01"
        Me.lblProgress01.Size = New System.Drawing.Size(162, 22)
        Me.lblProgress01.TabIndex = 22
        Me.lblProgress01.Text = "1.ようこそ"
        Me.lblProgress01.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SplitContainerSub
        '
        Me.SplitContainerSub.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainerSub.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerSub.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerSub.IsSplitterFixed = True
        Me.SplitContainerSub.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerSub.Name = "SplitContainerSub"
        Me.SplitContainerSub.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerSub.Panel1
        '
        Me.SplitContainerSub.Panel1.Controls.Add(Me.PanelManager)
        '
        'SplitContainerSub.Panel2
        '
        Me.SplitContainerSub.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainerSub.Panel2.BackgroundImage = CType(resources.GetObject("SplitContainerSub.Panel2.BackgroundImage"), System.Drawing.Image)
        Me.SplitContainerSub.Panel2.Controls.Add(Me.btnNext)
        Me.SplitContainerSub.Panel2.Controls.Add(Me.btnPrev)
        Me.SplitContainerSub.Size = New System.Drawing.Size(442, 449)
        Me.SplitContainerSub.SplitterDistance = 406
        Me.SplitContainerSub.SplitterWidth = 1
        Me.SplitContainerSub.TabIndex = 0
        Me.SplitContainerSub.TabStop = False
        '
        'PanelManager
        '
        Me.PanelManager.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelManager.Controls.Add(Me.ManagedPanel_02)
        Me.PanelManager.Controls.Add(Me.ManagedPanel_04)
        Me.PanelManager.Controls.Add(Me.ManagedPanel_05)
        Me.PanelManager.Controls.Add(Me.ManagedPanel_06)
        Me.PanelManager.Controls.Add(Me.ManagedPanel_07)
        Me.PanelManager.Controls.Add(Me.ManagedPanel_08)
        Me.PanelManager.Controls.Add(Me.ManagedPanel_09)
        Me.PanelManager.Controls.Add(Me.ManagedPanel_10)
        Me.PanelManager.Controls.Add(Me.ManagedPanel_11)
        Me.PanelManager.Controls.Add(Me.ManagedPanel_01)
        Me.PanelManager.Controls.Add(Me.ManagedPanel_03)
        Me.PanelManager.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelManager.Location = New System.Drawing.Point(0, 0)
        Me.PanelManager.Name = "PanelManager"
        Me.PanelManager.SelectedIndex = 1
        Me.PanelManager.SelectedPanel = Me.ManagedPanel_04
        Me.PanelManager.Size = New System.Drawing.Size(438, 402)
        Me.PanelManager.TabIndex = 0
        Me.PanelManager.TabStop = False
        '
        'ManagedPanel_02
        '
        Me.ManagedPanel_02.Controls.Add(Me.UserControlSupport)
        Me.ManagedPanel_02.Controls.Add(Me.lblMsg51)
        Me.ManagedPanel_02.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel_02.Name = "ManagedPanel_02"
        Me.ManagedPanel_02.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel_02.TabStop = False
        Me.ManagedPanel_02.Text = "ManagedPanel_02"
        '
        'UserControlSupport
        '
        Me.UserControlSupport._Activation = Nothing
        Me.UserControlSupport.actMode = AirBackSupport.userControlSupport.enmMode.pnlLicense
        Me.UserControlSupport.BackColor = System.Drawing.Color.Transparent
        Me.UserControlSupport.BaseColor = System.Drawing.Color.Transparent
        Me.UserControlSupport.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.UserControlSupport.kindVersion = AirBackSupport.userControlSupport.enmVersion.FileServer3
        Me.UserControlSupport.Location = New System.Drawing.Point(4, 112)
        Me.UserControlSupport.logDirectory = ""
        Me.UserControlSupport.MaximumSize = New System.Drawing.Size(432, 433)
        Me.UserControlSupport.MinimumSize = New System.Drawing.Size(432, 120)
        Me.UserControlSupport.ModeAirBack = AirBackSupport.clsActivation.enmAirBack.AirBack3Server
        Me.UserControlSupport.ModeDebug = False
        Me.UserControlSupport.Name = "UserControlSupport"
        Me.UserControlSupport.proxyPass = ""
        Me.UserControlSupport.proxyUser = ""
        Me.UserControlSupport.ShowVersion = True
        Me.UserControlSupport.Size = New System.Drawing.Size(432, 120)
        Me.UserControlSupport.TabIndex = 18
        Me.UserControlSupport.VersionMain = ""
        Me.UserControlSupport.VersionMSSQL = ""
        Me.UserControlSupport.VersionOption = ""
        Me.UserControlSupport.withMenuButton = False
        '
        'lblMsg51
        '
        Me.lblMsg51.AutoSize = True
        Me.lblMsg51.Location = New System.Drawing.Point(36, 29)
        Me.lblMsg51.Name = "lblMsg51"
        Me.lblMsg51.Size = New System.Drawing.Size(177, 30)
        Me.lblMsg51.TabIndex = 17
        Me.lblMsg51.Text = "ライセンス入力を行ないます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "評価版の場合は次へ"
        '
        'ManagedPanel_04
        '
        Me.ManagedPanel_04.BackColor = System.Drawing.Color.AntiqueWhite
        Me.ManagedPanel_04.Controls.Add(Me.txtFolder)
        Me.ManagedPanel_04.Controls.Add(Me.lblMsg31)
        Me.ManagedPanel_04.Controls.Add(Me.btnRefer)
        Me.ManagedPanel_04.Controls.Add(Me.PanelDrives)
        Me.ManagedPanel_04.Controls.Add(Me.lblMsg21)
        Me.ManagedPanel_04.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel_04.Name = "ManagedPanel_04"
        Me.ManagedPanel_04.Size = New System.Drawing.Size(438, 402)
        Me.ManagedPanel_04.TabStop = False
        Me.ManagedPanel_04.Text = "ManagedPanel_04"
        '
        'txtFolder
        '
        Me.txtFolder.BackColor = System.Drawing.SystemColors.Control
        Me.txtFolder.Location = New System.Drawing.Point(29, 375)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.ReadOnly = True
        Me.txtFolder.Size = New System.Drawing.Size(329, 22)
        Me.txtFolder.TabIndex = 90
        Me.txtFolder.TabStop = False
        '
        'lblMsg31
        '
        Me.lblMsg31.AutoSize = True
        Me.lblMsg31.Location = New System.Drawing.Point(26, 357)
        Me.lblMsg31.Name = "lblMsg31"
        Me.lblMsg31.Size = New System.Drawing.Size(198, 15)
        Me.lblMsg31.TabIndex = 89
        Me.lblMsg31.Text = "バックアップ先の設定をして下さい"
        '
        'btnRefer
        '
        Me.btnRefer.Location = New System.Drawing.Point(364, 374)
        Me.btnRefer.Name = "btnRefer"
        Me.btnRefer.Size = New System.Drawing.Size(66, 23)
        Me.btnRefer.TabIndex = 91
        Me.btnRefer.Text = "変更"
        Me.btnRefer.UseVisualStyleBackColor = True
        '
        'PanelDrives
        '
        Me.PanelDrives.AutoScroll = True
        Me.PanelDrives.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDrives.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelDrives.Location = New System.Drawing.Point(0, 33)
        Me.PanelDrives.Name = "PanelDrives"
        Me.PanelDrives.Size = New System.Drawing.Size(440, 316)
        Me.PanelDrives.TabIndex = 7
        '
        'lblMsg21
        '
        Me.lblMsg21.AutoSize = True
        Me.lblMsg21.BackColor = System.Drawing.Color.Transparent
        Me.lblMsg21.Location = New System.Drawing.Point(23, 10)
        Me.lblMsg21.Name = "lblMsg21"
        Me.lblMsg21.Size = New System.Drawing.Size(186, 15)
        Me.lblMsg21.TabIndex = 6
        Me.lblMsg21.Text = "バックアップ先を選択して下さい"
        '
        'ManagedPanel_05
        '
        Me.ManagedPanel_05.Controls.Add(Me.grpBox3)
        Me.ManagedPanel_05.Controls.Add(Me.TreeViewSelect)
        Me.ManagedPanel_05.Controls.Add(Me.btnRelease)
        Me.ManagedPanel_05.Controls.Add(Me.lblMsg41)
        Me.ManagedPanel_05.Controls.Add(Me.btnSelect)
        Me.ManagedPanel_05.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel_05.Name = "ManagedPanel_05"
        Me.ManagedPanel_05.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel_05.TabStop = False
        Me.ManagedPanel_05.Text = "ManagedPanel_05"
        '
        'grpBox3
        '
        Me.grpBox3.Controls.Add(Me.btnAddFolder)
        Me.grpBox3.Controls.Add(Me.txtFolderPath)
        Me.grpBox3.Controls.Add(Me.btnBrawseFolder)
        Me.grpBox3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.grpBox3.Location = New System.Drawing.Point(17, 337)
        Me.grpBox3.Name = "grpBox3"
        Me.grpBox3.Size = New System.Drawing.Size(404, 55)
        Me.grpBox3.TabIndex = 32
        Me.grpBox3.TabStop = False
        Me.grpBox3.Text = "参照ボタンよりバックアップ元に追加するフォルダを選択してください"
        '
        'btnAddFolder
        '
        Me.btnAddFolder.BackColor = System.Drawing.Color.White
        Me.btnAddFolder.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnAddFolder.Location = New System.Drawing.Point(350, -5)
        Me.btnAddFolder.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAddFolder.Name = "btnAddFolder"
        Me.btnAddFolder.Size = New System.Drawing.Size(47, 24)
        Me.btnAddFolder.TabIndex = 3
        Me.btnAddFolder.Text = "追加"
        Me.btnAddFolder.UseVisualStyleBackColor = False
        Me.btnAddFolder.Visible = False
        '
        'txtFolderPath
        '
        Me.txtFolderPath.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFolderPath.Location = New System.Drawing.Point(16, 22)
        Me.txtFolderPath.Name = "txtFolderPath"
        Me.txtFolderPath.ReadOnly = True
        Me.txtFolderPath.Size = New System.Drawing.Size(327, 22)
        Me.txtFolderPath.TabIndex = 0
        Me.txtFolderPath.TabStop = False
        '
        'btnBrawseFolder
        '
        Me.btnBrawseFolder.BackColor = System.Drawing.Color.White
        Me.btnBrawseFolder.Location = New System.Drawing.Point(350, 20)
        Me.btnBrawseFolder.Margin = New System.Windows.Forms.Padding(4)
        Me.btnBrawseFolder.Name = "btnBrawseFolder"
        Me.btnBrawseFolder.Size = New System.Drawing.Size(47, 26)
        Me.btnBrawseFolder.TabIndex = 1
        Me.btnBrawseFolder.Text = "参照"
        Me.btnBrawseFolder.UseVisualStyleBackColor = False
        '
        'TreeViewSelect
        '
        Me.TreeViewSelect.CheckBoxes = True
        Me.TreeViewSelect.ImageIndex = 0
        Me.TreeViewSelect.ImageList = Me.ImageListForTreeView
        Me.TreeViewSelect.ItemHeight = 18
        Me.TreeViewSelect.Location = New System.Drawing.Point(17, 54)
        Me.TreeViewSelect.Name = "TreeViewSelect"
        Me.TreeViewSelect.SelectedImageIndex = 0
        Me.TreeViewSelect.ShowLines = False
        Me.TreeViewSelect.Size = New System.Drawing.Size(404, 274)
        Me.TreeViewSelect.TabIndex = 31
        '
        'ImageListForTreeView
        '
        Me.ImageListForTreeView.Images.AddRange(New System.Drawing.Image() {CType(resources.GetObject("netshare"), System.Drawing.Icon).ToBitmap, CType(resources.GetObject("CloseFolder"), System.Drawing.Icon).ToBitmap})
        Me.ImageListForTreeView.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListForTreeView.Images.SetKeyName(0, "netshare.ico")
        Me.ImageListForTreeView.Images.SetKeyName(1, "CloseFolder.ico")
        '
        'btnRelease
        '
        Me.btnRelease.BackColor = System.Drawing.Color.White
        Me.btnRelease.Location = New System.Drawing.Point(333, 24)
        Me.btnRelease.Margin = New System.Windows.Forms.Padding(4)
        Me.btnRelease.Name = "btnRelease"
        Me.btnRelease.Size = New System.Drawing.Size(90, 23)
        Me.btnRelease.TabIndex = 25
        Me.btnRelease.Text = "全解除"
        Me.btnRelease.UseVisualStyleBackColor = False
        '
        'lblMsg41
        '
        Me.lblMsg41.AutoSize = True
        Me.lblMsg41.Location = New System.Drawing.Point(23, 14)
        Me.lblMsg41.Name = "lblMsg41"
        Me.lblMsg41.Size = New System.Drawing.Size(186, 15)
        Me.lblMsg41.TabIndex = 22
        Me.lblMsg41.Text = "バックアップ元を設定して下さい"
        '
        'btnSelect
        '
        Me.btnSelect.BackColor = System.Drawing.Color.White
        Me.btnSelect.Location = New System.Drawing.Point(235, 24)
        Me.btnSelect.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(90, 23)
        Me.btnSelect.TabIndex = 24
        Me.btnSelect.Text = "全選択"
        Me.btnSelect.UseVisualStyleBackColor = False
        '
        'ManagedPanel_06
        '
        Me.ManagedPanel_06.Controls.Add(Me.lblFix70)
        Me.ManagedPanel_06.Controls.Add(Me.txtReEnter)
        Me.ManagedPanel_06.Controls.Add(Me.PanelAdd3Compression)
        Me.ManagedPanel_06.Controls.Add(Me.PanelAdd3Encryption)
        Me.ManagedPanel_06.Controls.Add(Me.lblFixAdd34)
        Me.ManagedPanel_06.Controls.Add(Me.txtPassphrase)
        Me.ManagedPanel_06.Controls.Add(Me.lblFix73)
        Me.ManagedPanel_06.Controls.Add(Me.lblFix72)
        Me.ManagedPanel_06.Controls.Add(Me.lblFix71)
        Me.ManagedPanel_06.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel_06.Name = "ManagedPanel_06"
        Me.ManagedPanel_06.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel_06.TabStop = False
        Me.ManagedPanel_06.Text = "ManagedPanel_06"
        '
        'lblFix70
        '
        Me.lblFix70.AutoSize = True
        Me.lblFix70.Location = New System.Drawing.Point(18, 16)
        Me.lblFix70.Name = "lblFix70"
        Me.lblFix70.Size = New System.Drawing.Size(120, 15)
        Me.lblFix70.TabIndex = 62
        Me.lblFix70.Text = "圧縮/暗号化設定"
        '
        'txtReEnter
        '
        Me.txtReEnter.Enabled = False
        Me.txtReEnter.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtReEnter.Location = New System.Drawing.Point(41, 281)
        Me.txtReEnter.MaxLength = 16
        Me.txtReEnter.Name = "txtReEnter"
        Me.txtReEnter.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtReEnter.ReadOnly = True
        Me.txtReEnter.Size = New System.Drawing.Size(304, 22)
        Me.txtReEnter.TabIndex = 57
        '
        'PanelAdd3Compression
        '
        Me.PanelAdd3Compression.Controls.Add(Me.rdbCompression1)
        Me.PanelAdd3Compression.Controls.Add(Me.rdbCompression2)
        Me.PanelAdd3Compression.Location = New System.Drawing.Point(41, 73)
        Me.PanelAdd3Compression.Name = "PanelAdd3Compression"
        Me.PanelAdd3Compression.Size = New System.Drawing.Size(180, 53)
        Me.PanelAdd3Compression.TabIndex = 54
        '
        'rdbCompression1
        '
        Me.rdbCompression1.AutoSize = True
        Me.rdbCompression1.Checked = True
        Me.rdbCompression1.Location = New System.Drawing.Point(5, 4)
        Me.rdbCompression1.Name = "rdbCompression1"
        Me.rdbCompression1.Size = New System.Drawing.Size(91, 19)
        Me.rdbCompression1.TabIndex = 2
        Me.rdbCompression1.TabStop = True
        Me.rdbCompression1.Text = "圧縮しない"
        Me.rdbCompression1.UseVisualStyleBackColor = True
        '
        'rdbCompression2
        '
        Me.rdbCompression2.AutoSize = True
        Me.rdbCompression2.Location = New System.Drawing.Point(5, 29)
        Me.rdbCompression2.Name = "rdbCompression2"
        Me.rdbCompression2.Size = New System.Drawing.Size(79, 19)
        Me.rdbCompression2.TabIndex = 3
        Me.rdbCompression2.TabStop = True
        Me.rdbCompression2.Text = "圧縮する"
        Me.rdbCompression2.UseVisualStyleBackColor = True
        '
        'PanelAdd3Encryption
        '
        Me.PanelAdd3Encryption.Controls.Add(Me.rdbEncryption1)
        Me.PanelAdd3Encryption.Controls.Add(Me.rdbEncryption2)
        Me.PanelAdd3Encryption.Location = New System.Drawing.Point(41, 162)
        Me.PanelAdd3Encryption.Name = "PanelAdd3Encryption"
        Me.PanelAdd3Encryption.Size = New System.Drawing.Size(180, 53)
        Me.PanelAdd3Encryption.TabIndex = 55
        '
        'rdbEncryption1
        '
        Me.rdbEncryption1.AutoSize = True
        Me.rdbEncryption1.Checked = True
        Me.rdbEncryption1.Location = New System.Drawing.Point(5, 4)
        Me.rdbEncryption1.Name = "rdbEncryption1"
        Me.rdbEncryption1.Size = New System.Drawing.Size(106, 19)
        Me.rdbEncryption1.TabIndex = 5
        Me.rdbEncryption1.TabStop = True
        Me.rdbEncryption1.Text = "暗号化しない"
        Me.rdbEncryption1.UseVisualStyleBackColor = True
        '
        'rdbEncryption2
        '
        Me.rdbEncryption2.AutoSize = True
        Me.rdbEncryption2.Location = New System.Drawing.Point(5, 29)
        Me.rdbEncryption2.Name = "rdbEncryption2"
        Me.rdbEncryption2.Size = New System.Drawing.Size(94, 19)
        Me.rdbEncryption2.TabIndex = 6
        Me.rdbEncryption2.Text = "暗号化する"
        Me.rdbEncryption2.UseVisualStyleBackColor = True
        '
        'lblFixAdd34
        '
        Me.lblFixAdd34.AutoSize = True
        Me.lblFixAdd34.Enabled = False
        Me.lblFixAdd34.ForeColor = System.Drawing.Color.Red
        Me.lblFixAdd34.Location = New System.Drawing.Point(43, 308)
        Me.lblFixAdd34.Name = "lblFixAdd34"
        Me.lblFixAdd34.Size = New System.Drawing.Size(302, 15)
        Me.lblFixAdd34.TabIndex = 61
        Me.lblFixAdd34.Text = "※パスワードを忘れるとデータの復元が出来ません。"
        '
        'txtPassphrase
        '
        Me.txtPassphrase.Enabled = False
        Me.txtPassphrase.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPassphrase.Location = New System.Drawing.Point(41, 255)
        Me.txtPassphrase.MaxLength = 16
        Me.txtPassphrase.Name = "txtPassphrase"
        Me.txtPassphrase.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassphrase.ReadOnly = True
        Me.txtPassphrase.Size = New System.Drawing.Size(304, 22)
        Me.txtPassphrase.TabIndex = 56
        '
        'lblFix73
        '
        Me.lblFix73.AutoSize = True
        Me.lblFix73.Enabled = False
        Me.lblFix73.Location = New System.Drawing.Point(38, 234)
        Me.lblFix73.Name = "lblFix73"
        Me.lblFix73.Size = New System.Drawing.Size(106, 15)
        Me.lblFix73.TabIndex = 60
        Me.lblFix73.Text = "パスワードの設定"
        '
        'lblFix72
        '
        Me.lblFix72.AutoSize = True
        Me.lblFix72.Location = New System.Drawing.Point(38, 144)
        Me.lblFix72.Name = "lblFix72"
        Me.lblFix72.Size = New System.Drawing.Size(206, 15)
        Me.lblFix72.TabIndex = 59
        Me.lblFix72.Text = "バックアップ元データの暗号化設定"
        '
        'lblFix71
        '
        Me.lblFix71.AutoSize = True
        Me.lblFix71.Location = New System.Drawing.Point(38, 55)
        Me.lblFix71.Name = "lblFix71"
        Me.lblFix71.Size = New System.Drawing.Size(191, 15)
        Me.lblFix71.TabIndex = 58
        Me.lblFix71.Text = "バックアップ元データの圧縮設定"
        '
        'ManagedPanel_07
        '
        Me.ManagedPanel_07.Controls.Add(Me.lblFix86)
        Me.ManagedPanel_07.Controls.Add(Me.lblFix83)
        Me.ManagedPanel_07.Controls.Add(Me.lblFix81)
        Me.ManagedPanel_07.Controls.Add(Me.lblFix80)
        Me.ManagedPanel_07.Controls.Add(Me.cmbDelMethod)
        Me.ManagedPanel_07.Controls.Add(Me.lblFix82)
        Me.ManagedPanel_07.Controls.Add(Me.numUpDwGeneration)
        Me.ManagedPanel_07.Controls.Add(Me.cmbGeneration)
        Me.ManagedPanel_07.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel_07.Name = "ManagedPanel_07"
        Me.ManagedPanel_07.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel_07.TabStop = False
        Me.ManagedPanel_07.Text = "ManagedPanel_07"
        '
        'lblFix86
        '
        Me.lblFix86.AutoSize = True
        Me.lblFix86.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFix86.ForeColor = System.Drawing.Color.Red
        Me.lblFix86.Location = New System.Drawing.Point(51, 297)
        Me.lblFix86.Name = "lblFix86"
        Me.lblFix86.Size = New System.Drawing.Size(288, 26)
        Me.lblFix86.TabIndex = 71
        Me.lblFix86.Text = "バックアップ元ごとに個別設定をする場合、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ウィザード終了後にバックアップ設定で変更してください。"
        '
        'lblFix83
        '
        Me.lblFix83.AutoSize = True
        Me.lblFix83.Location = New System.Drawing.Point(40, 137)
        Me.lblFix83.Name = "lblFix83"
        Me.lblFix83.Size = New System.Drawing.Size(109, 15)
        Me.lblFix83.TabIndex = 66
        Me.lblFix83.Text = "削除方式の設定"
        '
        'lblFix81
        '
        Me.lblFix81.AutoSize = True
        Me.lblFix81.Location = New System.Drawing.Point(40, 74)
        Me.lblFix81.Name = "lblFix81"
        Me.lblFix81.Size = New System.Drawing.Size(109, 15)
        Me.lblFix81.TabIndex = 65
        Me.lblFix81.Text = "世代保存の設定"
        '
        'lblFix80
        '
        Me.lblFix80.AutoSize = True
        Me.lblFix80.Location = New System.Drawing.Point(20, 15)
        Me.lblFix80.Name = "lblFix80"
        Me.lblFix80.Size = New System.Drawing.Size(87, 15)
        Me.lblFix80.TabIndex = 63
        Me.lblFix80.Text = "その他の設定"
        '
        'cmbDelMethod
        '
        Me.cmbDelMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDelMethod.FormattingEnabled = True
        Me.cmbDelMethod.Items.AddRange(New Object() {"バックアップ先からは削除しない", "バックアップ先からも削除する", "オートコンプリータで削除する"})
        Me.cmbDelMethod.Location = New System.Drawing.Point(43, 154)
        Me.cmbDelMethod.Name = "cmbDelMethod"
        Me.cmbDelMethod.Size = New System.Drawing.Size(217, 23)
        Me.cmbDelMethod.TabIndex = 17
        '
        'lblFix82
        '
        Me.lblFix82.AutoSize = True
        Me.lblFix82.Location = New System.Drawing.Point(223, 96)
        Me.lblFix82.Name = "lblFix82"
        Me.lblFix82.Size = New System.Drawing.Size(37, 15)
        Me.lblFix82.TabIndex = 16
        Me.lblFix82.Text = "世代"
        '
        'numUpDwGeneration
        '
        Me.numUpDwGeneration.Location = New System.Drawing.Point(173, 92)
        Me.numUpDwGeneration.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numUpDwGeneration.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numUpDwGeneration.Name = "numUpDwGeneration"
        Me.numUpDwGeneration.Size = New System.Drawing.Size(46, 22)
        Me.numUpDwGeneration.TabIndex = 15
        Me.numUpDwGeneration.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numUpDwGeneration.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'cmbGeneration
        '
        Me.cmbGeneration.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGeneration.FormattingEnabled = True
        Me.cmbGeneration.Items.AddRange(New Object() {"保存しない", "保存する"})
        Me.cmbGeneration.Location = New System.Drawing.Point(43, 92)
        Me.cmbGeneration.Name = "cmbGeneration"
        Me.cmbGeneration.Size = New System.Drawing.Size(115, 23)
        Me.cmbGeneration.TabIndex = 14
        '
        'ManagedPanel_08
        '
        Me.ManagedPanel_08.Controls.Add(Me.grpBoxAgent)
        Me.ManagedPanel_08.Controls.Add(Me.grpBoxSysPasswd)
        Me.ManagedPanel_08.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel_08.Name = "ManagedPanel_08"
        Me.ManagedPanel_08.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel_08.TabStop = False
        Me.ManagedPanel_08.Text = "ManagedPanel_08"
        '
        'grpBoxAgent
        '
        Me.grpBoxAgent.Controls.Add(Me.txtDomainName)
        Me.grpBoxAgent.Controls.Add(Me.lblFix54)
        Me.grpBoxAgent.Controls.Add(Me.txtAccountName)
        Me.grpBoxAgent.Controls.Add(Me.btnLoginTest)
        Me.grpBoxAgent.Controls.Add(Me.lblFix53)
        Me.grpBoxAgent.Controls.Add(Me.rdbUseAccount2)
        Me.grpBoxAgent.Controls.Add(Me.rdbUseAccount1)
        Me.grpBoxAgent.Controls.Add(Me.txtAccountPass)
        Me.grpBoxAgent.Location = New System.Drawing.Point(17, 230)
        Me.grpBoxAgent.Name = "grpBoxAgent"
        Me.grpBoxAgent.Size = New System.Drawing.Size(397, 162)
        Me.grpBoxAgent.TabIndex = 2
        Me.grpBoxAgent.TabStop = False
        Me.grpBoxAgent.Text = "Agentサービス実行権限の設定"
        '
        'txtDomainName
        '
        Me.txtDomainName.Location = New System.Drawing.Point(120, 51)
        Me.txtDomainName.MaxLength = 32
        Me.txtDomainName.Name = "txtDomainName"
        Me.txtDomainName.Size = New System.Drawing.Size(212, 22)
        Me.txtDomainName.TabIndex = 3
        '
        'lblFix54
        '
        Me.lblFix54.AutoSize = True
        Me.lblFix54.Enabled = False
        Me.lblFix54.Location = New System.Drawing.Point(50, 108)
        Me.lblFix54.Name = "lblFix54"
        Me.lblFix54.Size = New System.Drawing.Size(64, 15)
        Me.lblFix54.TabIndex = 79
        Me.lblFix54.Text = "パスワード"
        '
        'txtAccountName
        '
        Me.txtAccountName.Location = New System.Drawing.Point(120, 78)
        Me.txtAccountName.MaxLength = 32
        Me.txtAccountName.Name = "txtAccountName"
        Me.txtAccountName.Size = New System.Drawing.Size(212, 22)
        Me.txtAccountName.TabIndex = 4
        '
        'btnLoginTest
        '
        Me.btnLoginTest.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnLoginTest.Location = New System.Drawing.Point(221, 131)
        Me.btnLoginTest.Name = "btnLoginTest"
        Me.btnLoginTest.Size = New System.Drawing.Size(111, 24)
        Me.btnLoginTest.TabIndex = 6
        Me.btnLoginTest.Text = "ログインテスト"
        Me.btnLoginTest.UseVisualStyleBackColor = True
        '
        'lblFix53
        '
        Me.lblFix53.AutoSize = True
        Me.lblFix53.Enabled = False
        Me.lblFix53.Location = New System.Drawing.Point(50, 82)
        Me.lblFix53.Name = "lblFix53"
        Me.lblFix53.Size = New System.Drawing.Size(62, 15)
        Me.lblFix53.TabIndex = 78
        Me.lblFix53.Text = "アカウント"
        '
        'rdbUseAccount2
        '
        Me.rdbUseAccount2.AutoSize = True
        Me.rdbUseAccount2.Location = New System.Drawing.Point(34, 52)
        Me.rdbUseAccount2.Name = "rdbUseAccount2"
        Me.rdbUseAccount2.Size = New System.Drawing.Size(68, 19)
        Me.rdbUseAccount2.TabIndex = 2
        Me.rdbUseAccount2.Text = "ドメイン"
        Me.rdbUseAccount2.UseVisualStyleBackColor = True
        '
        'rdbUseAccount1
        '
        Me.rdbUseAccount1.AutoSize = True
        Me.rdbUseAccount1.Checked = True
        Me.rdbUseAccount1.Location = New System.Drawing.Point(34, 23)
        Me.rdbUseAccount1.Name = "rdbUseAccount1"
        Me.rdbUseAccount1.Size = New System.Drawing.Size(172, 19)
        Me.rdbUseAccount1.TabIndex = 1
        Me.rdbUseAccount1.TabStop = True
        Me.rdbUseAccount1.Text = "ローカルシステムアカウント"
        Me.rdbUseAccount1.UseVisualStyleBackColor = True
        '
        'txtAccountPass
        '
        Me.txtAccountPass.Enabled = False
        Me.txtAccountPass.Location = New System.Drawing.Point(120, 105)
        Me.txtAccountPass.MaxLength = 32
        Me.txtAccountPass.Name = "txtAccountPass"
        Me.txtAccountPass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtAccountPass.Size = New System.Drawing.Size(212, 22)
        Me.txtAccountPass.TabIndex = 5
        '
        'grpBoxSysPasswd
        '
        Me.grpBoxSysPasswd.Controls.Add(Me.lblExplain2)
        Me.grpBoxSysPasswd.Controls.Add(Me.rdbUsePass2)
        Me.grpBoxSysPasswd.Controls.Add(Me.rdbUsePass1)
        Me.grpBoxSysPasswd.Controls.Add(Me.lblFix52)
        Me.grpBoxSysPasswd.Controls.Add(Me.txtNewPasswordR)
        Me.grpBoxSysPasswd.Controls.Add(Me.lblFix51)
        Me.grpBoxSysPasswd.Controls.Add(Me.txtNewPassword)
        Me.grpBoxSysPasswd.Location = New System.Drawing.Point(17, 15)
        Me.grpBoxSysPasswd.Name = "grpBoxSysPasswd"
        Me.grpBoxSysPasswd.Size = New System.Drawing.Size(397, 210)
        Me.grpBoxSysPasswd.TabIndex = 1
        Me.grpBoxSysPasswd.TabStop = False
        Me.grpBoxSysPasswd.Text = "セキュリティパスワードの設定"
        '
        'lblExplain2
        '
        Me.lblExplain2.AutoSize = True
        Me.lblExplain2.Location = New System.Drawing.Point(18, 20)
        Me.lblExplain2.Name = "lblExplain2"
        Me.lblExplain2.Size = New System.Drawing.Size(308, 30)
        Me.lblExplain2.TabIndex = 78
        Me.lblExplain2.Text = "セキュリティパスワードを設定しておくと、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "バックアップの設定や保護を確認することがで" & _
            "きます。"
        '
        'rdbUsePass2
        '
        Me.rdbUsePass2.AutoSize = True
        Me.rdbUsePass2.Location = New System.Drawing.Point(34, 88)
        Me.rdbUsePass2.Name = "rdbUsePass2"
        Me.rdbUsePass2.Size = New System.Drawing.Size(209, 19)
        Me.rdbUsePass2.TabIndex = 2
        Me.rdbUsePass2.Text = "セキュリティパスワードを設定する"
        Me.rdbUsePass2.UseVisualStyleBackColor = True
        '
        'rdbUsePass1
        '
        Me.rdbUsePass1.AutoSize = True
        Me.rdbUsePass1.Checked = True
        Me.rdbUsePass1.Location = New System.Drawing.Point(34, 59)
        Me.rdbUsePass1.Name = "rdbUsePass1"
        Me.rdbUsePass1.Size = New System.Drawing.Size(221, 19)
        Me.rdbUsePass1.TabIndex = 1
        Me.rdbUsePass1.TabStop = True
        Me.rdbUsePass1.Text = "セキュリティパスワードを設定しない"
        Me.rdbUsePass1.UseVisualStyleBackColor = True
        '
        'lblFix52
        '
        Me.lblFix52.AutoSize = True
        Me.lblFix52.Enabled = False
        Me.lblFix52.Location = New System.Drawing.Point(48, 161)
        Me.lblFix52.Name = "lblFix52"
        Me.lblFix52.Size = New System.Drawing.Size(212, 15)
        Me.lblFix52.TabIndex = 75
        Me.lblFix52.Text = "新しいパスワードを入力（確認用）："
        '
        'txtNewPasswordR
        '
        Me.txtNewPasswordR.Enabled = False
        Me.txtNewPasswordR.Location = New System.Drawing.Point(60, 181)
        Me.txtNewPasswordR.MaxLength = 32
        Me.txtNewPasswordR.Name = "txtNewPasswordR"
        Me.txtNewPasswordR.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNewPasswordR.Size = New System.Drawing.Size(321, 22)
        Me.txtNewPasswordR.TabIndex = 4
        '
        'lblFix51
        '
        Me.lblFix51.AutoSize = True
        Me.lblFix51.Enabled = False
        Me.lblFix51.Location = New System.Drawing.Point(48, 114)
        Me.lblFix51.Name = "lblFix51"
        Me.lblFix51.Size = New System.Drawing.Size(151, 15)
        Me.lblFix51.TabIndex = 73
        Me.lblFix51.Text = "新しいパスワードを入力："
        '
        'txtNewPassword
        '
        Me.txtNewPassword.Enabled = False
        Me.txtNewPassword.Location = New System.Drawing.Point(60, 134)
        Me.txtNewPassword.MaxLength = 32
        Me.txtNewPassword.Name = "txtNewPassword"
        Me.txtNewPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNewPassword.Size = New System.Drawing.Size(321, 22)
        Me.txtNewPassword.TabIndex = 3
        '
        'ManagedPanel_09
        '
        Me.ManagedPanel_09.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ManagedPanel_09.Controls.Add(Me.grpBoxSendMail)
        Me.ManagedPanel_09.Controls.Add(Me.grpBoxLogLv)
        Me.ManagedPanel_09.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel_09.Name = "ManagedPanel_09"
        Me.ManagedPanel_09.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel_09.TabStop = False
        Me.ManagedPanel_09.Text = "ManagedPanel_09"
        '
        'grpBoxSendMail
        '
        Me.grpBoxSendMail.Controls.Add(Me.cmbSendMM)
        Me.grpBoxSendMail.Controls.Add(Me.lblFix62)
        Me.grpBoxSendMail.Controls.Add(Me.cmbSendHH)
        Me.grpBoxSendMail.Controls.Add(Me.lblFix61)
        Me.grpBoxSendMail.Controls.Add(Me.rdbReport3)
        Me.grpBoxSendMail.Controls.Add(Me.rdbReport2)
        Me.grpBoxSendMail.Controls.Add(Me.rdbReport1)
        Me.grpBoxSendMail.Location = New System.Drawing.Point(18, 206)
        Me.grpBoxSendMail.Name = "grpBoxSendMail"
        Me.grpBoxSendMail.Size = New System.Drawing.Size(401, 154)
        Me.grpBoxSendMail.TabIndex = 7
        Me.grpBoxSendMail.TabStop = False
        Me.grpBoxSendMail.Text = "メール通知設定"
        '
        'cmbSendMM
        '
        Me.cmbSendMM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSendMM.FormattingEnabled = True
        Me.cmbSendMM.Items.AddRange(New Object() {"00", "10", "20", "30", "40", "50"})
        Me.cmbSendMM.Location = New System.Drawing.Point(189, 110)
        Me.cmbSendMM.Name = "cmbSendMM"
        Me.cmbSendMM.Size = New System.Drawing.Size(50, 23)
        Me.cmbSendMM.TabIndex = 24
        '
        'lblFix62
        '
        Me.lblFix62.AutoSize = True
        Me.lblFix62.Location = New System.Drawing.Point(168, 113)
        Me.lblFix62.Name = "lblFix62"
        Me.lblFix62.Size = New System.Drawing.Size(15, 15)
        Me.lblFix62.TabIndex = 23
        Me.lblFix62.Text = "："
        '
        'cmbSendHH
        '
        Me.cmbSendHH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSendHH.FormattingEnabled = True
        Me.cmbSendHH.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"})
        Me.cmbSendHH.Location = New System.Drawing.Point(112, 110)
        Me.cmbSendHH.Name = "cmbSendHH"
        Me.cmbSendHH.Size = New System.Drawing.Size(50, 23)
        Me.cmbSendHH.TabIndex = 22
        '
        'lblFix61
        '
        Me.lblFix61.AutoSize = True
        Me.lblFix61.Location = New System.Drawing.Point(27, 113)
        Me.lblFix61.Name = "lblFix61"
        Me.lblFix61.Size = New System.Drawing.Size(67, 15)
        Me.lblFix61.TabIndex = 21
        Me.lblFix61.Text = "送信時刻"
        '
        'rdbReport3
        '
        Me.rdbReport3.AutoSize = True
        Me.rdbReport3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbReport3.Location = New System.Drawing.Point(30, 71)
        Me.rdbReport3.Name = "rdbReport3"
        Me.rdbReport3.Size = New System.Drawing.Size(152, 17)
        Me.rdbReport3.TabIndex = 2
        Me.rdbReport3.Text = "レポートを送信しません。"
        Me.rdbReport3.UseVisualStyleBackColor = True
        '
        'rdbReport2
        '
        Me.rdbReport2.AutoSize = True
        Me.rdbReport2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbReport2.Location = New System.Drawing.Point(30, 46)
        Me.rdbReport2.Name = "rdbReport2"
        Me.rdbReport2.Size = New System.Drawing.Size(243, 17)
        Me.rdbReport2.TabIndex = 1
        Me.rdbReport2.Text = "異常があった日のみレポートを送信します。"
        Me.rdbReport2.UseVisualStyleBackColor = True
        '
        'rdbReport1
        '
        Me.rdbReport1.AutoSize = True
        Me.rdbReport1.Checked = True
        Me.rdbReport1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbReport1.Location = New System.Drawing.Point(30, 21)
        Me.rdbReport1.Name = "rdbReport1"
        Me.rdbReport1.Size = New System.Drawing.Size(201, 17)
        Me.rdbReport1.TabIndex = 0
        Me.rdbReport1.TabStop = True
        Me.rdbReport1.Text = "毎日レポートを送信します。(推奨)"
        Me.rdbReport1.UseVisualStyleBackColor = True
        '
        'grpBoxLogLv
        '
        Me.grpBoxLogLv.Controls.Add(Me.lblPanel8Lv2)
        Me.grpBoxLogLv.Controls.Add(Me.picLoad)
        Me.grpBoxLogLv.Controls.Add(Me.lblPanel8Lv0)
        Me.grpBoxLogLv.Controls.Add(Me.lblPanel8Lv1)
        Me.grpBoxLogLv.Controls.Add(Me.lblPanel8Lv3)
        Me.grpBoxLogLv.Controls.Add(Me.lblPanel8Fix6)
        Me.grpBoxLogLv.Controls.Add(Me.TrackBarLv)
        Me.grpBoxLogLv.Location = New System.Drawing.Point(18, 26)
        Me.grpBoxLogLv.Name = "grpBoxLogLv"
        Me.grpBoxLogLv.Size = New System.Drawing.Size(401, 159)
        Me.grpBoxLogLv.TabIndex = 6
        Me.grpBoxLogLv.TabStop = False
        Me.grpBoxLogLv.Text = "ログファイルの保存設定"
        '
        'lblPanel8Lv2
        '
        Me.lblPanel8Lv2.AutoSize = True
        Me.lblPanel8Lv2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPanel8Lv2.Location = New System.Drawing.Point(50, 66)
        Me.lblPanel8Lv2.Name = "lblPanel8Lv2"
        Me.lblPanel8Lv2.Size = New System.Drawing.Size(275, 13)
        Me.lblPanel8Lv2.TabIndex = 22
        Me.lblPanel8Lv2.Text = "Lv2：バックアップの成功/失敗を記録します。（推奨）"
        '
        'picLoad
        '
        Me.picLoad.BackColor = System.Drawing.Color.Transparent
        Me.picLoad.Image = CType(resources.GetObject("picLoad.Image"), System.Drawing.Image)
        Me.picLoad.Location = New System.Drawing.Point(328, 22)
        Me.picLoad.Name = "picLoad"
        Me.picLoad.Size = New System.Drawing.Size(65, 120)
        Me.picLoad.TabIndex = 25
        Me.picLoad.TabStop = False
        '
        'lblPanel8Lv0
        '
        Me.lblPanel8Lv0.AutoSize = True
        Me.lblPanel8Lv0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPanel8Lv0.Location = New System.Drawing.Point(50, 107)
        Me.lblPanel8Lv0.Name = "lblPanel8Lv0"
        Me.lblPanel8Lv0.Size = New System.Drawing.Size(233, 13)
        Me.lblPanel8Lv0.TabIndex = 24
        Me.lblPanel8Lv0.Text = "Lv0：何も記録しません。(サポートの対象外)"
        '
        'lblPanel8Lv1
        '
        Me.lblPanel8Lv1.AutoSize = True
        Me.lblPanel8Lv1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPanel8Lv1.Location = New System.Drawing.Point(50, 87)
        Me.lblPanel8Lv1.Name = "lblPanel8Lv1"
        Me.lblPanel8Lv1.Size = New System.Drawing.Size(225, 13)
        Me.lblPanel8Lv1.TabIndex = 23
        Me.lblPanel8Lv1.Text = "Lv1：バックアップの失敗のみを記録します。"
        '
        'lblPanel8Lv3
        '
        Me.lblPanel8Lv3.AutoSize = True
        Me.lblPanel8Lv3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPanel8Lv3.Location = New System.Drawing.Point(50, 47)
        Me.lblPanel8Lv3.Name = "lblPanel8Lv3"
        Me.lblPanel8Lv3.Size = New System.Drawing.Size(178, 13)
        Me.lblPanel8Lv3.TabIndex = 21
        Me.lblPanel8Lv3.Text = "Lv3：すべての情報を記録します。"
        '
        'lblPanel8Fix6
        '
        Me.lblPanel8Fix6.AutoSize = True
        Me.lblPanel8Fix6.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPanel8Fix6.Location = New System.Drawing.Point(15, 22)
        Me.lblPanel8Fix6.Name = "lblPanel8Fix6"
        Me.lblPanel8Fix6.Size = New System.Drawing.Size(65, 13)
        Me.lblPanel8Fix6.TabIndex = 20
        Me.lblPanel8Fix6.Text = "記録レベル"
        '
        'TrackBarLv
        '
        Me.TrackBarLv.AutoSize = False
        Me.TrackBarLv.Location = New System.Drawing.Point(13, 40)
        Me.TrackBarLv.Maximum = 3
        Me.TrackBarLv.Name = "TrackBarLv"
        Me.TrackBarLv.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBarLv.Size = New System.Drawing.Size(33, 88)
        Me.TrackBarLv.TabIndex = 19
        Me.TrackBarLv.Value = 2
        '
        'ManagedPanel_10
        '
        Me.ManagedPanel_10.Controls.Add(Me.grpBoxMail)
        Me.ManagedPanel_10.Controls.Add(Me.grpBoxSMTP1)
        Me.ManagedPanel_10.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel_10.Name = "ManagedPanel_10"
        Me.ManagedPanel_10.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel_10.TabStop = False
        Me.ManagedPanel_10.Text = "ManagedPanel_10"
        '
        'grpBoxMail
        '
        Me.grpBoxMail.Controls.Add(Me.btnSendTest3)
        Me.grpBoxMail.Controls.Add(Me.btnSendTest2)
        Me.grpBoxMail.Controls.Add(Me.btnSendTest1)
        Me.grpBoxMail.Controls.Add(Me.txtAddrSend)
        Me.grpBoxMail.Controls.Add(Me.lblFix106)
        Me.grpBoxMail.Controls.Add(Me.txtAddrRecv3)
        Me.grpBoxMail.Controls.Add(Me.lblFix109)
        Me.grpBoxMail.Controls.Add(Me.txtAddrRecv2)
        Me.grpBoxMail.Controls.Add(Me.lblFix108)
        Me.grpBoxMail.Controls.Add(Me.txtAddrRecv1)
        Me.grpBoxMail.Controls.Add(Me.lblFix107)
        Me.grpBoxMail.Location = New System.Drawing.Point(14, 249)
        Me.grpBoxMail.Name = "grpBoxMail"
        Me.grpBoxMail.Size = New System.Drawing.Size(414, 137)
        Me.grpBoxMail.TabIndex = 3
        Me.grpBoxMail.TabStop = False
        Me.grpBoxMail.Text = "メールアドレス設定"
        '
        'btnSendTest3
        '
        Me.btnSendTest3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSendTest3.Location = New System.Drawing.Point(331, 104)
        Me.btnSendTest3.Name = "btnSendTest3"
        Me.btnSendTest3.Size = New System.Drawing.Size(73, 22)
        Me.btnSendTest3.TabIndex = 6
        Me.btnSendTest3.Text = "テスト送信"
        Me.btnSendTest3.UseVisualStyleBackColor = True
        '
        'btnSendTest2
        '
        Me.btnSendTest2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSendTest2.Location = New System.Drawing.Point(331, 78)
        Me.btnSendTest2.Name = "btnSendTest2"
        Me.btnSendTest2.Size = New System.Drawing.Size(73, 22)
        Me.btnSendTest2.TabIndex = 4
        Me.btnSendTest2.Text = "テスト送信"
        Me.btnSendTest2.UseVisualStyleBackColor = True
        '
        'btnSendTest1
        '
        Me.btnSendTest1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSendTest1.Location = New System.Drawing.Point(331, 52)
        Me.btnSendTest1.Name = "btnSendTest1"
        Me.btnSendTest1.Size = New System.Drawing.Size(73, 22)
        Me.btnSendTest1.TabIndex = 2
        Me.btnSendTest1.Text = "テスト送信"
        Me.btnSendTest1.UseVisualStyleBackColor = True
        '
        'txtAddrSend
        '
        Me.txtAddrSend.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtAddrSend.Location = New System.Drawing.Point(62, 23)
        Me.txtAddrSend.Name = "txtAddrSend"
        Me.txtAddrSend.Size = New System.Drawing.Size(253, 20)
        Me.txtAddrSend.TabIndex = 0
        '
        'lblFix106
        '
        Me.lblFix106.AutoSize = True
        Me.lblFix106.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFix106.Location = New System.Drawing.Point(10, 26)
        Me.lblFix106.Name = "lblFix106"
        Me.lblFix106.Size = New System.Drawing.Size(53, 13)
        Me.lblFix106.TabIndex = 16
        Me.lblFix106.Text = "送信者："
        '
        'txtAddrRecv3
        '
        Me.txtAddrRecv3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtAddrRecv3.Location = New System.Drawing.Point(62, 106)
        Me.txtAddrRecv3.Name = "txtAddrRecv3"
        Me.txtAddrRecv3.Size = New System.Drawing.Size(253, 20)
        Me.txtAddrRecv3.TabIndex = 5
        '
        'lblFix109
        '
        Me.lblFix109.AutoSize = True
        Me.lblFix109.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFix109.Location = New System.Drawing.Point(10, 109)
        Me.lblFix109.Name = "lblFix109"
        Me.lblFix109.Size = New System.Drawing.Size(49, 13)
        Me.lblFix109.TabIndex = 14
        Me.lblFix109.Text = "宛先３："
        '
        'txtAddrRecv2
        '
        Me.txtAddrRecv2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtAddrRecv2.Location = New System.Drawing.Point(62, 80)
        Me.txtAddrRecv2.Name = "txtAddrRecv2"
        Me.txtAddrRecv2.Size = New System.Drawing.Size(253, 20)
        Me.txtAddrRecv2.TabIndex = 3
        '
        'lblFix108
        '
        Me.lblFix108.AutoSize = True
        Me.lblFix108.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFix108.Location = New System.Drawing.Point(10, 83)
        Me.lblFix108.Name = "lblFix108"
        Me.lblFix108.Size = New System.Drawing.Size(49, 13)
        Me.lblFix108.TabIndex = 12
        Me.lblFix108.Text = "宛先２："
        '
        'txtAddrRecv1
        '
        Me.txtAddrRecv1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtAddrRecv1.Location = New System.Drawing.Point(62, 54)
        Me.txtAddrRecv1.Name = "txtAddrRecv1"
        Me.txtAddrRecv1.Size = New System.Drawing.Size(253, 20)
        Me.txtAddrRecv1.TabIndex = 1
        '
        'lblFix107
        '
        Me.lblFix107.AutoSize = True
        Me.lblFix107.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFix107.Location = New System.Drawing.Point(10, 57)
        Me.lblFix107.Name = "lblFix107"
        Me.lblFix107.Size = New System.Drawing.Size(49, 13)
        Me.lblFix107.TabIndex = 10
        Me.lblFix107.Text = "宛先１："
        '
        'grpBoxSMTP1
        '
        Me.grpBoxSMTP1.Controls.Add(Me.grpBoxSMTP12)
        Me.grpBoxSMTP1.Controls.Add(Me.grpBoxSMTP11)
        Me.grpBoxSMTP1.Location = New System.Drawing.Point(14, 9)
        Me.grpBoxSMTP1.Name = "grpBoxSMTP1"
        Me.grpBoxSMTP1.Size = New System.Drawing.Size(414, 234)
        Me.grpBoxSMTP1.TabIndex = 0
        Me.grpBoxSMTP1.TabStop = False
        Me.grpBoxSMTP1.Text = "SMTP設定"
        '
        'grpBoxSMTP12
        '
        Me.grpBoxSMTP12.Controls.Add(Me.txtSecurityPass)
        Me.grpBoxSMTP12.Controls.Add(Me.lblFix104)
        Me.grpBoxSMTP12.Controls.Add(Me.cmbSelAttestation)
        Me.grpBoxSMTP12.Controls.Add(Me.lblFix105)
        Me.grpBoxSMTP12.Controls.Add(Me.chkBoxAttestation)
        Me.grpBoxSMTP12.Controls.Add(Me.txtSecurityUser)
        Me.grpBoxSMTP12.Controls.Add(Me.lblFix103)
        Me.grpBoxSMTP12.Controls.Add(Me.chkBoxUseSecurity)
        Me.grpBoxSMTP12.Location = New System.Drawing.Point(16, 73)
        Me.grpBoxSMTP12.Name = "grpBoxSMTP12"
        Me.grpBoxSMTP12.Size = New System.Drawing.Size(384, 148)
        Me.grpBoxSMTP12.TabIndex = 2
        Me.grpBoxSMTP12.TabStop = False
        Me.grpBoxSMTP12.Text = "セキュリティと認証"
        '
        'txtSecurityPass
        '
        Me.txtSecurityPass.Enabled = False
        Me.txtSecurityPass.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSecurityPass.Location = New System.Drawing.Point(125, 61)
        Me.txtSecurityPass.Name = "txtSecurityPass"
        Me.txtSecurityPass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSecurityPass.Size = New System.Drawing.Size(156, 20)
        Me.txtSecurityPass.TabIndex = 2
        '
        'lblFix104
        '
        Me.lblFix104.AutoSize = True
        Me.lblFix104.Enabled = False
        Me.lblFix104.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFix104.Location = New System.Drawing.Point(59, 64)
        Me.lblFix104.Name = "lblFix104"
        Me.lblFix104.Size = New System.Drawing.Size(65, 13)
        Me.lblFix104.TabIndex = 7
        Me.lblFix104.Text = "パスワード："
        '
        'cmbSelAttestation
        '
        Me.cmbSelAttestation.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbSelAttestation.FormattingEnabled = True
        Me.cmbSelAttestation.Items.AddRange(New Object() {"なし", "STARTTLS", "SSL/TLS"})
        Me.cmbSelAttestation.Location = New System.Drawing.Point(112, 121)
        Me.cmbSelAttestation.Name = "cmbSelAttestation"
        Me.cmbSelAttestation.Size = New System.Drawing.Size(123, 21)
        Me.cmbSelAttestation.TabIndex = 4
        '
        'lblFix105
        '
        Me.lblFix105.AutoSize = True
        Me.lblFix105.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFix105.Location = New System.Drawing.Point(29, 126)
        Me.lblFix105.Name = "lblFix105"
        Me.lblFix105.Size = New System.Drawing.Size(77, 13)
        Me.lblFix105.TabIndex = 5
        Me.lblFix105.Text = "接続の保護："
        '
        'chkBoxAttestation
        '
        Me.chkBoxAttestation.AutoSize = True
        Me.chkBoxAttestation.Enabled = False
        Me.chkBoxAttestation.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkBoxAttestation.Location = New System.Drawing.Point(55, 90)
        Me.chkBoxAttestation.Name = "chkBoxAttestation"
        Me.chkBoxAttestation.Size = New System.Drawing.Size(146, 17)
        Me.chkBoxAttestation.TabIndex = 3
        Me.chkBoxAttestation.Text = "保護された認証の使用"
        Me.chkBoxAttestation.UseVisualStyleBackColor = True
        '
        'txtSecurityUser
        '
        Me.txtSecurityUser.Enabled = False
        Me.txtSecurityUser.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSecurityUser.Location = New System.Drawing.Point(125, 39)
        Me.txtSecurityUser.Name = "txtSecurityUser"
        Me.txtSecurityUser.Size = New System.Drawing.Size(156, 20)
        Me.txtSecurityUser.TabIndex = 1
        '
        'lblFix103
        '
        Me.lblFix103.AutoSize = True
        Me.lblFix103.Enabled = False
        Me.lblFix103.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFix103.Location = New System.Drawing.Point(59, 42)
        Me.lblFix103.Name = "lblFix103"
        Me.lblFix103.Size = New System.Drawing.Size(60, 13)
        Me.lblFix103.TabIndex = 1
        Me.lblFix103.Text = "ユーザ名："
        '
        'chkBoxUseSecurity
        '
        Me.chkBoxUseSecurity.AutoSize = True
        Me.chkBoxUseSecurity.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkBoxUseSecurity.Location = New System.Drawing.Point(33, 21)
        Me.chkBoxUseSecurity.Name = "chkBoxUseSecurity"
        Me.chkBoxUseSecurity.Size = New System.Drawing.Size(168, 17)
        Me.chkBoxUseSecurity.TabIndex = 0
        Me.chkBoxUseSecurity.Text = "ユーザ名とパスワードの使用"
        Me.chkBoxUseSecurity.UseVisualStyleBackColor = True
        '
        'grpBoxSMTP11
        '
        Me.grpBoxSMTP11.Controls.Add(Me.txtServerPort)
        Me.grpBoxSMTP11.Controls.Add(Me.txtServerName)
        Me.grpBoxSMTP11.Controls.Add(Me.lblFix102)
        Me.grpBoxSMTP11.Controls.Add(Me.lblFix101)
        Me.grpBoxSMTP11.Location = New System.Drawing.Point(16, 18)
        Me.grpBoxSMTP11.Name = "grpBoxSMTP11"
        Me.grpBoxSMTP11.Size = New System.Drawing.Size(384, 49)
        Me.grpBoxSMTP11.TabIndex = 1
        Me.grpBoxSMTP11.TabStop = False
        Me.grpBoxSMTP11.Text = "設定"
        '
        'txtServerPort
        '
        Me.txtServerPort.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtServerPort.Location = New System.Drawing.Point(308, 18)
        Me.txtServerPort.Name = "txtServerPort"
        Me.txtServerPort.Size = New System.Drawing.Size(64, 20)
        Me.txtServerPort.TabIndex = 1
        Me.txtServerPort.Text = "25"
        Me.txtServerPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtServerName
        '
        Me.txtServerName.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtServerName.Location = New System.Drawing.Point(70, 18)
        Me.txtServerName.Name = "txtServerName"
        Me.txtServerName.Size = New System.Drawing.Size(155, 20)
        Me.txtServerName.TabIndex = 0
        '
        'lblFix102
        '
        Me.lblFix102.AutoSize = True
        Me.lblFix102.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFix102.Location = New System.Drawing.Point(239, 21)
        Me.lblFix102.Name = "lblFix102"
        Me.lblFix102.Size = New System.Drawing.Size(71, 13)
        Me.lblFix102.TabIndex = 1
        Me.lblFix102.Text = "ポート番号："
        '
        'lblFix101
        '
        Me.lblFix101.AutoSize = True
        Me.lblFix101.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFix101.Location = New System.Drawing.Point(10, 21)
        Me.lblFix101.Name = "lblFix101"
        Me.lblFix101.Size = New System.Drawing.Size(60, 13)
        Me.lblFix101.TabIndex = 0
        Me.lblFix101.Text = "サーバ名："
        '
        'ManagedPanel_11
        '
        Me.ManagedPanel_11.Controls.Add(Me.lblDispL10)
        Me.ManagedPanel_11.Controls.Add(Me.lblMsgL10)
        Me.ManagedPanel_11.Controls.Add(Me.lblDispL9)
        Me.ManagedPanel_11.Controls.Add(Me.lblMsgL9)
        Me.ManagedPanel_11.Controls.Add(Me.lblDispL8)
        Me.ManagedPanel_11.Controls.Add(Me.lblMsgL8)
        Me.ManagedPanel_11.Controls.Add(Me.listBoxSave)
        Me.ManagedPanel_11.Controls.Add(Me.lblMsgL2)
        Me.ManagedPanel_11.Controls.Add(Me.lblDispL6)
        Me.ManagedPanel_11.Controls.Add(Me.lblMsgL6)
        Me.ManagedPanel_11.Controls.Add(Me.lblDispL5)
        Me.ManagedPanel_11.Controls.Add(Me.lblMsgL5)
        Me.ManagedPanel_11.Controls.Add(Me.lblDispL4)
        Me.ManagedPanel_11.Controls.Add(Me.lblMsgL4)
        Me.ManagedPanel_11.Controls.Add(Me.lblDispL3)
        Me.ManagedPanel_11.Controls.Add(Me.lblMsgL3)
        Me.ManagedPanel_11.Controls.Add(Me.lblMsgLE2)
        Me.ManagedPanel_11.Controls.Add(Me.lblDispL7)
        Me.ManagedPanel_11.Controls.Add(Me.lblMsgL7)
        Me.ManagedPanel_11.Controls.Add(Me.lblDispL1)
        Me.ManagedPanel_11.Controls.Add(Me.lblMsgL1)
        Me.ManagedPanel_11.Controls.Add(Me.lblMsgLE1)
        Me.ManagedPanel_11.Controls.Add(Me.lblMsgL0)
        Me.ManagedPanel_11.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel_11.Name = "ManagedPanel_11"
        Me.ManagedPanel_11.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel_11.TabStop = False
        Me.ManagedPanel_11.Text = "ManagedPanel_11"
        '
        'lblDispL10
        '
        Me.lblDispL10.AutoSize = True
        Me.lblDispL10.BackColor = System.Drawing.Color.Transparent
        Me.lblDispL10.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblDispL10.Location = New System.Drawing.Point(159, 295)
        Me.lblDispL10.Name = "lblDispL10"
        Me.lblDispL10.Size = New System.Drawing.Size(124, 15)
        Me.lblDispL10.TabIndex = 56
        Me.lblDispL10.Text = "毎日レポートを送信"
        '
        'lblMsgL10
        '
        Me.lblMsgL10.AutoSize = True
        Me.lblMsgL10.Location = New System.Drawing.Point(30, 295)
        Me.lblMsgL10.Name = "lblMsgL10"
        Me.lblMsgL10.Size = New System.Drawing.Size(79, 15)
        Me.lblMsgL10.TabIndex = 55
        Me.lblMsgL10.Text = "メール通知："
        '
        'lblDispL9
        '
        Me.lblDispL9.AutoSize = True
        Me.lblDispL9.BackColor = System.Drawing.Color.Transparent
        Me.lblDispL9.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblDispL9.Location = New System.Drawing.Point(159, 271)
        Me.lblDispL9.Name = "lblDispL9"
        Me.lblDispL9.Size = New System.Drawing.Size(191, 15)
        Me.lblDispL9.TabIndex = 54
        Me.lblDispL9.Text = "バックアップの成功/失敗を記録"
        '
        'lblMsgL9
        '
        Me.lblMsgL9.AutoSize = True
        Me.lblMsgL9.Location = New System.Drawing.Point(30, 271)
        Me.lblMsgL9.Name = "lblMsgL9"
        Me.lblMsgL9.Size = New System.Drawing.Size(103, 15)
        Me.lblMsgL9.TabIndex = 53
        Me.lblMsgL9.Text = "ログ記録レベル："
        '
        'lblDispL8
        '
        Me.lblDispL8.AutoSize = True
        Me.lblDispL8.BackColor = System.Drawing.Color.Transparent
        Me.lblDispL8.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblDispL8.Location = New System.Drawing.Point(159, 247)
        Me.lblDispL8.Name = "lblDispL8"
        Me.lblDispL8.Size = New System.Drawing.Size(208, 15)
        Me.lblDispL8.TabIndex = 52
        Me.lblDispL8.Text = "ローカルシステムアカウントにて実行"
        '
        'lblMsgL8
        '
        Me.lblMsgL8.AutoSize = True
        Me.lblMsgL8.Location = New System.Drawing.Point(30, 247)
        Me.lblMsgL8.Name = "lblMsgL8"
        Me.lblMsgL8.Size = New System.Drawing.Size(98, 15)
        Me.lblMsgL8.TabIndex = 51
        Me.lblMsgL8.Text = "Agentサービス："
        '
        'listBoxSave
        '
        Me.listBoxSave.ForeColor = System.Drawing.SystemColors.Highlight
        Me.listBoxSave.FormattingEnabled = True
        Me.listBoxSave.ItemHeight = 15
        Me.listBoxSave.Location = New System.Drawing.Point(158, 71)
        Me.listBoxSave.Name = "listBoxSave"
        Me.listBoxSave.Size = New System.Drawing.Size(252, 49)
        Me.listBoxSave.TabIndex = 50
        '
        'lblMsgL2
        '
        Me.lblMsgL2.AutoSize = True
        Me.lblMsgL2.Location = New System.Drawing.Point(30, 71)
        Me.lblMsgL2.Name = "lblMsgL2"
        Me.lblMsgL2.Size = New System.Drawing.Size(93, 15)
        Me.lblMsgL2.TabIndex = 49
        Me.lblMsgL2.Text = "バックアップ元："
        '
        'lblDispL6
        '
        Me.lblDispL6.AutoSize = True
        Me.lblDispL6.BackColor = System.Drawing.Color.Transparent
        Me.lblDispL6.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblDispL6.Location = New System.Drawing.Point(159, 199)
        Me.lblDispL6.Name = "lblDispL6"
        Me.lblDispL6.Size = New System.Drawing.Size(186, 15)
        Me.lblDispL6.TabIndex = 48
        Me.lblDispL6.Text = "バックアップ先からは削除しない"
        '
        'lblMsgL6
        '
        Me.lblMsgL6.AutoSize = True
        Me.lblMsgL6.Location = New System.Drawing.Point(30, 199)
        Me.lblMsgL6.Name = "lblMsgL6"
        Me.lblMsgL6.Size = New System.Drawing.Size(105, 15)
        Me.lblMsgL6.TabIndex = 47
        Me.lblMsgL6.Text = "削除方式設定："
        '
        'lblDispL5
        '
        Me.lblDispL5.AutoSize = True
        Me.lblDispL5.BackColor = System.Drawing.Color.Transparent
        Me.lblDispL5.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblDispL5.Location = New System.Drawing.Point(159, 175)
        Me.lblDispL5.Name = "lblDispL5"
        Me.lblDispL5.Size = New System.Drawing.Size(114, 15)
        Me.lblDispL5.TabIndex = 46
        Me.lblDispL5.Text = "保存する (3世代)"
        '
        'lblMsgL5
        '
        Me.lblMsgL5.AutoSize = True
        Me.lblMsgL5.Location = New System.Drawing.Point(30, 175)
        Me.lblMsgL5.Name = "lblMsgL5"
        Me.lblMsgL5.Size = New System.Drawing.Size(105, 15)
        Me.lblMsgL5.TabIndex = 45
        Me.lblMsgL5.Text = "世代保存設定："
        '
        'lblDispL4
        '
        Me.lblDispL4.AutoSize = True
        Me.lblDispL4.BackColor = System.Drawing.Color.Transparent
        Me.lblDispL4.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblDispL4.Location = New System.Drawing.Point(159, 151)
        Me.lblDispL4.Name = "lblDispL4"
        Me.lblDispL4.Size = New System.Drawing.Size(88, 15)
        Me.lblDispL4.TabIndex = 44
        Me.lblDispL4.Text = "暗号化しない"
        '
        'lblMsgL4
        '
        Me.lblMsgL4.AutoSize = True
        Me.lblMsgL4.Location = New System.Drawing.Point(30, 151)
        Me.lblMsgL4.Name = "lblMsgL4"
        Me.lblMsgL4.Size = New System.Drawing.Size(90, 15)
        Me.lblMsgL4.TabIndex = 43
        Me.lblMsgL4.Text = "暗号化設定："
        '
        'lblDispL3
        '
        Me.lblDispL3.AutoSize = True
        Me.lblDispL3.BackColor = System.Drawing.Color.Transparent
        Me.lblDispL3.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblDispL3.Location = New System.Drawing.Point(159, 127)
        Me.lblDispL3.Name = "lblDispL3"
        Me.lblDispL3.Size = New System.Drawing.Size(73, 15)
        Me.lblDispL3.TabIndex = 42
        Me.lblDispL3.Text = "圧縮しない"
        '
        'lblMsgL3
        '
        Me.lblMsgL3.AutoSize = True
        Me.lblMsgL3.Location = New System.Drawing.Point(30, 127)
        Me.lblMsgL3.Name = "lblMsgL3"
        Me.lblMsgL3.Size = New System.Drawing.Size(75, 15)
        Me.lblMsgL3.TabIndex = 41
        Me.lblMsgL3.Text = "圧縮設定："
        '
        'lblMsgLE2
        '
        Me.lblMsgLE2.AutoSize = True
        Me.lblMsgLE2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMsgLE2.ForeColor = System.Drawing.Color.Red
        Me.lblMsgLE2.Location = New System.Drawing.Point(57, 367)
        Me.lblMsgLE2.Name = "lblMsgLE2"
        Me.lblMsgLE2.Size = New System.Drawing.Size(256, 26)
        Me.lblMsgLE2.TabIndex = 40
        Me.lblMsgLE2.Text = "バックアップ方式（リアルタイム/スケジュール）は" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ホーム画面のバッ" & _
            "クアップ設定にて設定できます。"
        '
        'lblDispL7
        '
        Me.lblDispL7.AutoSize = True
        Me.lblDispL7.BackColor = System.Drawing.Color.Transparent
        Me.lblDispL7.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblDispL7.Location = New System.Drawing.Point(159, 223)
        Me.lblDispL7.Name = "lblDispL7"
        Me.lblDispL7.Size = New System.Drawing.Size(203, 15)
        Me.lblDispL7.TabIndex = 39
        Me.lblDispL7.Text = "セキュリティパスワードを設定しない"
        '
        'lblMsgL7
        '
        Me.lblMsgL7.AutoSize = True
        Me.lblMsgL7.Location = New System.Drawing.Point(30, 223)
        Me.lblMsgL7.Name = "lblMsgL7"
        Me.lblMsgL7.Size = New System.Drawing.Size(134, 15)
        Me.lblMsgL7.TabIndex = 38
        Me.lblMsgL7.Text = "セキュリティパスワード："
        '
        'lblDispL1
        '
        Me.lblDispL1.AutoSize = True
        Me.lblDispL1.BackColor = System.Drawing.Color.Transparent
        Me.lblDispL1.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblDispL1.Location = New System.Drawing.Point(159, 47)
        Me.lblDispL1.Name = "lblDispL1"
        Me.lblDispL1.Size = New System.Drawing.Size(207, 15)
        Me.lblDispL1.TabIndex = 33
        Me.lblDispL1.Text = "設定したフォルダ名が表示されます"
        '
        'lblMsgL1
        '
        Me.lblMsgL1.AutoSize = True
        Me.lblMsgL1.Location = New System.Drawing.Point(30, 47)
        Me.lblMsgL1.Name = "lblMsgL1"
        Me.lblMsgL1.Size = New System.Drawing.Size(93, 15)
        Me.lblMsgL1.TabIndex = 32
        Me.lblMsgL1.Text = "バックアップ先："
        '
        'lblMsgLE1
        '
        Me.lblMsgLE1.AutoSize = True
        Me.lblMsgLE1.Location = New System.Drawing.Point(67, 334)
        Me.lblMsgLE1.Name = "lblMsgLE1"
        Me.lblMsgLE1.Size = New System.Drawing.Size(301, 15)
        Me.lblMsgLE1.TabIndex = 29
        Me.lblMsgLE1.Text = "以上の内容でよろしければ完了をクリックして下さい"
        '
        'lblMsgL0
        '
        Me.lblMsgL0.AutoSize = True
        Me.lblMsgL0.Location = New System.Drawing.Point(22, 16)
        Me.lblMsgL0.Name = "lblMsgL0"
        Me.lblMsgL0.Size = New System.Drawing.Size(150, 15)
        Me.lblMsgL0.TabIndex = 28
        Me.lblMsgL0.Text = "設定の確認をして下さい"
        '
        'ManagedPanel_01
        '
        Me.ManagedPanel_01.BackgroundImage = CType(resources.GetObject("ManagedPanel_01.BackgroundImage"), System.Drawing.Image)
        Me.ManagedPanel_01.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ManagedPanel_01.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel_01.Name = "ManagedPanel_01"
        Me.ManagedPanel_01.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel_01.TabStop = False
        Me.ManagedPanel_01.Text = "ManagedPanel_01"
        '
        'ManagedPanel_03
        '
        Me.ManagedPanel_03.Controls.Add(Me.lblNormal)
        Me.ManagedPanel_03.Controls.Add(Me.lblEasy)
        Me.ManagedPanel_03.Controls.Add(Me.rdbMode2)
        Me.ManagedPanel_03.Controls.Add(Me.rdbMode1)
        Me.ManagedPanel_03.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel_03.Name = "ManagedPanel_03"
        Me.ManagedPanel_03.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel_03.TabStop = False
        Me.ManagedPanel_03.Text = "ManagedPanel_03"
        '
        'lblNormal
        '
        Me.lblNormal.AutoSize = True
        Me.lblNormal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNormal.Location = New System.Drawing.Point(65, 199)
        Me.lblNormal.Name = "lblNormal"
        Me.lblNormal.Size = New System.Drawing.Size(345, 45)
        Me.lblNormal.TabIndex = 3
        Me.lblNormal.Text = "バックアップ元は、共有フォルダと任意フォルダから選択可能" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "バックアップ動作パラメー" & _
            "タは任意設定可能" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "メール送信設定可能"
        '
        'lblEasy
        '
        Me.lblEasy.AutoSize = True
        Me.lblEasy.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblEasy.Location = New System.Drawing.Point(65, 94)
        Me.lblEasy.Name = "lblEasy"
        Me.lblEasy.Size = New System.Drawing.Size(263, 45)
        Me.lblEasy.TabIndex = 2
        Me.lblEasy.Text = "バックアップ元は、共有フォルダから選択可能" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "バックアップパラメータはデフォルト値を採用" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "メール送信設定不可"
        '
        'rdbMode2
        '
        Me.rdbMode2.AutoSize = True
        Me.rdbMode2.Checked = True
        Me.rdbMode2.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbMode2.Location = New System.Drawing.Point(44, 61)
        Me.rdbMode2.Name = "rdbMode2"
        Me.rdbMode2.Size = New System.Drawing.Size(137, 25)
        Me.rdbMode2.TabIndex = 1
        Me.rdbMode2.TabStop = True
        Me.rdbMode2.Text = "かんたん設定"
        Me.rdbMode2.UseVisualStyleBackColor = True
        '
        'rdbMode1
        '
        Me.rdbMode1.AutoSize = True
        Me.rdbMode1.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbMode1.Location = New System.Drawing.Point(44, 164)
        Me.rdbMode1.Name = "rdbMode1"
        Me.rdbMode1.Size = New System.Drawing.Size(112, 25)
        Me.rdbMode1.TabIndex = 0
        Me.rdbMode1.Text = "詳細設定"
        Me.rdbMode1.UseVisualStyleBackColor = True
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(331, 5)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(100, 26)
        Me.btnNext.TabIndex = 27
        Me.btnNext.Text = "次へ"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnPrev
        '
        Me.btnPrev.Enabled = False
        Me.btnPrev.Location = New System.Drawing.Point(225, 5)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(100, 26)
        Me.btnPrev.TabIndex = 26
        Me.btnPrev.Text = "戻る"
        Me.btnPrev.UseVisualStyleBackColor = True
        Me.btnPrev.Visible = False
        '
        'tmrWatch
        '
        Me.tmrWatch.Interval = 500
        '
        'frmFirstTime
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(647, 449)
        Me.Controls.Add(Me.SplitContainerMain)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFirstTime"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LB ファイル バックアップ 3 Server [初回設定ウィザード] "
        Me.SplitContainerMain.Panel1.ResumeLayout(False)
        Me.SplitContainerMain.Panel2.ResumeLayout(False)
        Me.SplitContainerMain.ResumeLayout(False)
        CType(Me.picArrow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerSub.Panel1.ResumeLayout(False)
        Me.SplitContainerSub.Panel2.ResumeLayout(False)
        Me.SplitContainerSub.ResumeLayout(False)
        Me.PanelManager.ResumeLayout(False)
        Me.ManagedPanel_02.ResumeLayout(False)
        Me.ManagedPanel_02.PerformLayout()
        Me.ManagedPanel_04.ResumeLayout(False)
        Me.ManagedPanel_04.PerformLayout()
        Me.ManagedPanel_05.ResumeLayout(False)
        Me.ManagedPanel_05.PerformLayout()
        Me.grpBox3.ResumeLayout(False)
        Me.grpBox3.PerformLayout()
        Me.ManagedPanel_06.ResumeLayout(False)
        Me.ManagedPanel_06.PerformLayout()
        Me.PanelAdd3Compression.ResumeLayout(False)
        Me.PanelAdd3Compression.PerformLayout()
        Me.PanelAdd3Encryption.ResumeLayout(False)
        Me.PanelAdd3Encryption.PerformLayout()
        Me.ManagedPanel_07.ResumeLayout(False)
        Me.ManagedPanel_07.PerformLayout()
        CType(Me.numUpDwGeneration, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ManagedPanel_08.ResumeLayout(False)
        Me.grpBoxAgent.ResumeLayout(False)
        Me.grpBoxAgent.PerformLayout()
        Me.grpBoxSysPasswd.ResumeLayout(False)
        Me.grpBoxSysPasswd.PerformLayout()
        Me.ManagedPanel_09.ResumeLayout(False)
        Me.grpBoxSendMail.ResumeLayout(False)
        Me.grpBoxSendMail.PerformLayout()
        Me.grpBoxLogLv.ResumeLayout(False)
        Me.grpBoxLogLv.PerformLayout()
        CType(Me.picLoad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBarLv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ManagedPanel_10.ResumeLayout(False)
        Me.grpBoxMail.ResumeLayout(False)
        Me.grpBoxMail.PerformLayout()
        Me.grpBoxSMTP1.ResumeLayout(False)
        Me.grpBoxSMTP12.ResumeLayout(False)
        Me.grpBoxSMTP12.PerformLayout()
        Me.grpBoxSMTP11.ResumeLayout(False)
        Me.grpBoxSMTP11.PerformLayout()
        Me.ManagedPanel_11.ResumeLayout(False)
        Me.ManagedPanel_11.PerformLayout()
        Me.ManagedPanel_03.ResumeLayout(False)
        Me.ManagedPanel_03.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class

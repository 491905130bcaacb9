Partial Class frmHome
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHome))
        Me.MenuStripHome = New System.Windows.Forms.MenuStrip
        Me.ToolStripMenuItem_File = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_Import = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_Export = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_End = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_Backup = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_Restore = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_Folder = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_MailAndInternet = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_Option = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_GenAndShutdown = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_Security = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_Log = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_LogBk = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_LogOp = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_LogUd = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_ChgMode = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_Easy = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_Help = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_SubHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_Version = New System.Windows.Forms.ToolStripMenuItem
        Me.SplitContainerBackup = New System.Windows.Forms.SplitContainer
        Me.btnSetBackup1 = New System.Windows.Forms.Button
        Me.SplitContainerCommon1 = New System.Windows.Forms.SplitContainer
        Me.btnSetCommon1 = New System.Windows.Forms.Button
        Me.SplitContainerCommon2 = New System.Windows.Forms.SplitContainer
        Me.btnSetCommon2 = New System.Windows.Forms.Button
        Me.btnSetCommon3 = New System.Windows.Forms.Button
        Me.SplitContainerLog = New System.Windows.Forms.SplitContainer
        Me.btnLogKind1 = New System.Windows.Forms.Button
        Me.SplitContainerLogSub = New System.Windows.Forms.SplitContainer
        Me.btnLogKind2 = New System.Windows.Forms.Button
        Me.btnLogKind3 = New System.Windows.Forms.Button
        Me.btnSupport = New System.Windows.Forms.Button
        Me.btnLog = New System.Windows.Forms.Button
        Me.btnOption = New System.Windows.Forms.Button
        Me.btnRestore = New System.Windows.Forms.Button
        Me.btnBackup = New System.Windows.Forms.Button
        Me.btnHome = New System.Windows.Forms.Button
        Me.SplitContainerWelcome = New System.Windows.Forms.SplitContainer
        Me.btnWelcome = New System.Windows.Forms.Button
        Me.SplitContainerRestore = New System.Windows.Forms.SplitContainer
        Me.btnRestoreAndDel = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnEditSet = New System.Windows.Forms.Button
        Me.ImageListForLog = New System.Windows.Forms.ImageList(Me.components)
        Me.tmrChgBtn = New System.Windows.Forms.Timer(Me.components)
        Me.pnlLeftSide = New System.Windows.Forms.Panel
        Me.ManagePanels = New PanelController.Controls.PanelManager
        Me.ManagedPanel2 = New PanelController.Controls.ManagedPanel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.btnCommit = New System.Windows.Forms.Button
        Me.btnDelSet = New System.Windows.Forms.Button
        Me.btnAddSet = New System.Windows.Forms.Button
        Me.TabBackup = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.BackupSetting1 = New SettingBackup.SettingBackup
        Me.ManagedPanel6 = New PanelController.Controls.ManagedPanel
        Me.PanelOption2 = New System.Windows.Forms.Panel
        Me.grpBoxAgent = New System.Windows.Forms.GroupBox
        Me.btnPanel62OK = New System.Windows.Forms.Button
        Me.lblFix52 = New System.Windows.Forms.Label
        Me.txtDomainName = New System.Windows.Forms.TextBox
        Me.txtAccountName = New System.Windows.Forms.TextBox
        Me.btnLoginTest = New System.Windows.Forms.Button
        Me.lblFix53 = New System.Windows.Forms.Label
        Me.rdbUseAccount2 = New System.Windows.Forms.RadioButton
        Me.rdbUseAccount1 = New System.Windows.Forms.RadioButton
        Me.txtAccountPass = New System.Windows.Forms.TextBox
        Me.grpBoxPanel9Part1 = New System.Windows.Forms.GroupBox
        Me.btnPanel61OK = New System.Windows.Forms.Button
        Me.lblPanel9Fix3 = New System.Windows.Forms.Label
        Me.txtNewPasswordR = New System.Windows.Forms.TextBox
        Me.lblPanel9Fix2 = New System.Windows.Forms.Label
        Me.txtNewPassword = New System.Windows.Forms.TextBox
        Me.lblPanel9Fix1 = New System.Windows.Forms.Label
        Me.txtOldPassword = New System.Windows.Forms.TextBox
        Me.ManagedPanel1 = New PanelController.Controls.ManagedPanel
        Me.PanelHome = New System.Windows.Forms.Panel
        Me.lblFixVersion = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.PanelButton6 = New System.Windows.Forms.Panel
        Me.PanelButton4 = New System.Windows.Forms.Panel
        Me.PanelButton3 = New System.Windows.Forms.Panel
        Me.PanelButton2 = New System.Windows.Forms.Panel
        Me.PanelButton1 = New System.Windows.Forms.Panel
        Me.ManagedPanel5 = New PanelController.Controls.ManagedPanel
        Me.PanelOption1 = New System.Windows.Forms.Panel
        Me.grpBoxPanel8Part9 = New System.Windows.Forms.GroupBox
        Me.chkBoxDriveLetter = New System.Windows.Forms.CheckBox
        Me.btnSetProxy = New System.Windows.Forms.Button
        Me.grpBoxPanel8Part8 = New System.Windows.Forms.GroupBox
        Me.chkBoxTimeStampFAT = New System.Windows.Forms.CheckBox
        Me.grpBoxPanel8Part7 = New System.Windows.Forms.GroupBox
        Me.lblPanel8At0 = New System.Windows.Forms.Label
        Me.lblPanel8At1 = New System.Windows.Forms.Label
        Me.lblPanel8At2 = New System.Windows.Forms.Label
        Me.lblPanel8At3 = New System.Windows.Forms.Label
        Me.TrackBarAutoCompleter = New System.Windows.Forms.TrackBar
        Me.grpBoxPanel8Part6 = New System.Windows.Forms.GroupBox
        Me.lblPanel8Bk1 = New System.Windows.Forms.Label
        Me.lblPanel8Bk2 = New System.Windows.Forms.Label
        Me.lblPanel8Bk3 = New System.Windows.Forms.Label
        Me.TrackBarSpeed = New System.Windows.Forms.TrackBar
        Me.grpBoxPanel8Part4 = New System.Windows.Forms.GroupBox
        Me.ListBoxExt = New System.Windows.Forms.ListBox
        Me.btnAddExt = New System.Windows.Forms.Button
        Me.txtAddExt = New System.Windows.Forms.TextBox
        Me.btnDelExt = New System.Windows.Forms.Button
        Me.btnPanel5OK = New System.Windows.Forms.Button
        Me.btnPanel5Cancel = New System.Windows.Forms.Button
        Me.grpBoxPanel8Part5 = New System.Windows.Forms.GroupBox
        Me.picLoad = New System.Windows.Forms.PictureBox
        Me.lblPanel8Lv0 = New System.Windows.Forms.Label
        Me.lblPanel8Lv1 = New System.Windows.Forms.Label
        Me.lblPanel8Lv2 = New System.Windows.Forms.Label
        Me.lblPanel8Lv3 = New System.Windows.Forms.Label
        Me.lblPanel8Fix6 = New System.Windows.Forms.Label
        Me.TrackBarLv = New System.Windows.Forms.TrackBar
        Me.btnOpenFolderForLog = New System.Windows.Forms.Button
        Me.lblPanel8Fix3 = New System.Windows.Forms.Label
        Me.nudSaveInterval = New System.Windows.Forms.NumericUpDown
        Me.lblPanel8Fix2 = New System.Windows.Forms.Label
        Me.lblPanel8Fix1 = New System.Windows.Forms.Label
        Me.txtSaveLogPath = New System.Windows.Forms.TextBox
        Me.grpBoxPanel8Part3 = New System.Windows.Forms.GroupBox
        Me.rdbGeneration2 = New System.Windows.Forms.RadioButton
        Me.rdbGeneration1 = New System.Windows.Forms.RadioButton
        Me.grpBoxPanel8Part1 = New System.Windows.Forms.GroupBox
        Me.chkBoxRejectHide = New System.Windows.Forms.CheckBox
        Me.ManagedPanel4 = New PanelController.Controls.ManagedPanel
        Me.PanelRestore1 = New System.Windows.Forms.Panel
        Me.TabRestore = New System.Windows.Forms.TabControl
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.SettingRestore1 = New SettingRestore.SettingRestore
        Me.ManagedPanel7 = New PanelController.Controls.ManagedPanel
        Me.PanelOption3 = New System.Windows.Forms.Panel
        Me.grpBoxSendMail = New System.Windows.Forms.GroupBox
        Me.cmbSendMM = New System.Windows.Forms.ComboBox
        Me.lblFix62 = New System.Windows.Forms.Label
        Me.cmbSendHH = New System.Windows.Forms.ComboBox
        Me.lblFix61 = New System.Windows.Forms.Label
        Me.rdbReport3 = New System.Windows.Forms.RadioButton
        Me.rdbReport2 = New System.Windows.Forms.RadioButton
        Me.rdbReport1 = New System.Windows.Forms.RadioButton
        Me.btnPanel7OK = New System.Windows.Forms.Button
        Me.btnPanel7Cancel = New System.Windows.Forms.Button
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
        Me.ManagedPanel8 = New PanelController.Controls.ManagedPanel
        Me.PanelLog1 = New System.Windows.Forms.Panel
        Me.TabControlLogBk = New System.Windows.Forms.TabControl
        Me.btnPanel7Next = New System.Windows.Forms.Button
        Me.btnPanel7Prev = New System.Windows.Forms.Button
        Me.cmbPanel7SelectDay = New System.Windows.Forms.ComboBox
        Me.lblPanel7Msg = New System.Windows.Forms.Label
        Me.ManagedPanel9 = New PanelController.Controls.ManagedPanel
        Me.PanelLog2 = New System.Windows.Forms.Panel
        Me.TabControlLogRt = New System.Windows.Forms.TabControl
        Me.btnPanel8Next = New System.Windows.Forms.Button
        Me.btnPanel8Prev = New System.Windows.Forms.Button
        Me.cmbPanel8SelectDay = New System.Windows.Forms.ComboBox
        Me.lblPanel8Msg = New System.Windows.Forms.Label
        Me.ManagedPanel10 = New PanelController.Controls.ManagedPanel
        Me.PanelLog3 = New System.Windows.Forms.Panel
        Me.ListViewPanel9 = New System.Windows.Forms.ListView
        Me.ColumnHeaderOP1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeaderOP2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeaderOP3 = New System.Windows.Forms.ColumnHeader
        Me.btnPanel9Next = New System.Windows.Forms.Button
        Me.btnPanel9Prev = New System.Windows.Forms.Button
        Me.cmbPanel9SelectDay = New System.Windows.Forms.ComboBox
        Me.lblPanel9Msg = New System.Windows.Forms.Label
        Me.ManagedPanel11 = New PanelController.Controls.ManagedPanel
        Me.PanelSupport = New System.Windows.Forms.Panel
        Me.UserControlSupport = New AirBackSupport.userControlSupport
        Me.SplitContainerBackup.Panel1.SuspendLayout()
        Me.SplitContainerBackup.SuspendLayout()
        Me.SplitContainerCommon1.Panel1.SuspendLayout()
        Me.SplitContainerCommon1.Panel2.SuspendLayout()
        Me.SplitContainerCommon1.SuspendLayout()
        Me.SplitContainerCommon2.Panel1.SuspendLayout()
        Me.SplitContainerCommon2.Panel2.SuspendLayout()
        Me.SplitContainerCommon2.SuspendLayout()
        Me.SplitContainerLog.Panel1.SuspendLayout()
        Me.SplitContainerLog.Panel2.SuspendLayout()
        Me.SplitContainerLog.SuspendLayout()
        Me.SplitContainerLogSub.Panel1.SuspendLayout()
        Me.SplitContainerLogSub.Panel2.SuspendLayout()
        Me.SplitContainerLogSub.SuspendLayout()
        Me.SplitContainerWelcome.Panel1.SuspendLayout()
        Me.SplitContainerWelcome.SuspendLayout()
        Me.SplitContainerRestore.Panel1.SuspendLayout()
        Me.SplitContainerRestore.SuspendLayout()
        Me.ManagePanels.SuspendLayout()
        Me.ManagedPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabBackup.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.ManagedPanel6.SuspendLayout()
        Me.PanelOption2.SuspendLayout()
        Me.grpBoxAgent.SuspendLayout()
        Me.grpBoxPanel9Part1.SuspendLayout()
        Me.ManagedPanel1.SuspendLayout()
        Me.PanelHome.SuspendLayout()
        Me.ManagedPanel5.SuspendLayout()
        Me.PanelOption1.SuspendLayout()
        Me.grpBoxPanel8Part9.SuspendLayout()
        Me.grpBoxPanel8Part8.SuspendLayout()
        Me.grpBoxPanel8Part7.SuspendLayout()
        CType(Me.TrackBarAutoCompleter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBoxPanel8Part6.SuspendLayout()
        CType(Me.TrackBarSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBoxPanel8Part4.SuspendLayout()
        Me.grpBoxPanel8Part5.SuspendLayout()
        CType(Me.picLoad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBarLv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSaveInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBoxPanel8Part3.SuspendLayout()
        Me.grpBoxPanel8Part1.SuspendLayout()
        Me.ManagedPanel4.SuspendLayout()
        Me.PanelRestore1.SuspendLayout()
        Me.TabRestore.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.ManagedPanel7.SuspendLayout()
        Me.PanelOption3.SuspendLayout()
        Me.grpBoxSendMail.SuspendLayout()
        Me.grpBoxMail.SuspendLayout()
        Me.grpBoxSMTP1.SuspendLayout()
        Me.grpBoxSMTP12.SuspendLayout()
        Me.grpBoxSMTP11.SuspendLayout()
        Me.ManagedPanel8.SuspendLayout()
        Me.PanelLog1.SuspendLayout()
        Me.ManagedPanel9.SuspendLayout()
        Me.PanelLog2.SuspendLayout()
        Me.ManagedPanel10.SuspendLayout()
        Me.PanelLog3.SuspendLayout()
        Me.ManagedPanel11.SuspendLayout()
        Me.PanelSupport.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStripHome
        '
        Me.MenuStripHome.BackColor = System.Drawing.Color.PeachPuff
        Me.MenuStripHome.BackgroundImage = CType(resources.GetObject("MenuStripHome.BackgroundImage"), System.Drawing.Image)
        Me.MenuStripHome.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_File, Me.ToolStripMenuItem_Backup, Me.ToolStripMenuItem_Restore, Me.ToolStripMenuItem_Option, Me.ToolStripMenuItem_Log, Me.ToolStripMenuItem_ChgMode, Me.ToolStripMenuItem_Help})
        Me.MenuStripHome.Location = New System.Drawing.Point(0, 0)
        Me.MenuStripHome.Name = "MenuStripHome"
        Me.MenuStripHome.Size = New System.Drawing.Size(789, 24)
        Me.MenuStripHome.TabIndex = 89
        Me.MenuStripHome.Text = "MenuStrip1"
        '
        'ToolStripMenuItem_File
        '
        Me.ToolStripMenuItem_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_Import, Me.ToolStripMenuItem_Export, Me.ToolStripMenuItem_End})
        Me.ToolStripMenuItem_File.Name = "ToolStripMenuItem_File"
        Me.ToolStripMenuItem_File.Size = New System.Drawing.Size(66, 20)
        Me.ToolStripMenuItem_File.Text = "ファイル"
        '
        'ToolStripMenuItem_Import
        '
        Me.ToolStripMenuItem_Import.Name = "ToolStripMenuItem_Import"
        Me.ToolStripMenuItem_Import.Size = New System.Drawing.Size(266, 22)
        Me.ToolStripMenuItem_Import.Text = "設定ファイルの読込(インポート)"
        '
        'ToolStripMenuItem_Export
        '
        Me.ToolStripMenuItem_Export.Name = "ToolStripMenuItem_Export"
        Me.ToolStripMenuItem_Export.Size = New System.Drawing.Size(266, 22)
        Me.ToolStripMenuItem_Export.Text = "設定ファイルの出力(エクスポート)"
        '
        'ToolStripMenuItem_End
        '
        Me.ToolStripMenuItem_End.Name = "ToolStripMenuItem_End"
        Me.ToolStripMenuItem_End.Size = New System.Drawing.Size(266, 22)
        Me.ToolStripMenuItem_End.Text = "終了"
        '
        'ToolStripMenuItem_Backup
        '
        Me.ToolStripMenuItem_Backup.Name = "ToolStripMenuItem_Backup"
        Me.ToolStripMenuItem_Backup.Size = New System.Drawing.Size(107, 20)
        Me.ToolStripMenuItem_Backup.Text = "バックアップ設定"
        '
        'ToolStripMenuItem_Restore
        '
        Me.ToolStripMenuItem_Restore.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_Folder, Me.ToolStripMenuItem_MailAndInternet})
        Me.ToolStripMenuItem_Restore.Name = "ToolStripMenuItem_Restore"
        Me.ToolStripMenuItem_Restore.Size = New System.Drawing.Size(66, 20)
        Me.ToolStripMenuItem_Restore.Text = "リストア"
        '
        'ToolStripMenuItem_Folder
        '
        Me.ToolStripMenuItem_Folder.Name = "ToolStripMenuItem_Folder"
        Me.ToolStripMenuItem_Folder.Size = New System.Drawing.Size(244, 22)
        Me.ToolStripMenuItem_Folder.Text = "フォルダの復旧"
        '
        'ToolStripMenuItem_MailAndInternet
        '
        Me.ToolStripMenuItem_MailAndInternet.Name = "ToolStripMenuItem_MailAndInternet"
        Me.ToolStripMenuItem_MailAndInternet.Size = New System.Drawing.Size(244, 22)
        Me.ToolStripMenuItem_MailAndInternet.Text = "メールとインターネットの復旧"
        '
        'ToolStripMenuItem_Option
        '
        Me.ToolStripMenuItem_Option.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_GenAndShutdown, Me.ToolStripMenuItem_Security})
        Me.ToolStripMenuItem_Option.Name = "ToolStripMenuItem_Option"
        Me.ToolStripMenuItem_Option.Size = New System.Drawing.Size(76, 20)
        Me.ToolStripMenuItem_Option.Text = "オプション"
        '
        'ToolStripMenuItem_GenAndShutdown
        '
        Me.ToolStripMenuItem_GenAndShutdown.Name = "ToolStripMenuItem_GenAndShutdown"
        Me.ToolStripMenuItem_GenAndShutdown.Size = New System.Drawing.Size(220, 22)
        Me.ToolStripMenuItem_GenAndShutdown.Text = "世代とシャットダウン設定"
        '
        'ToolStripMenuItem_Security
        '
        Me.ToolStripMenuItem_Security.Name = "ToolStripMenuItem_Security"
        Me.ToolStripMenuItem_Security.Size = New System.Drawing.Size(220, 22)
        Me.ToolStripMenuItem_Security.Text = "セキュリティ設定"
        '
        'ToolStripMenuItem_Log
        '
        Me.ToolStripMenuItem_Log.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_LogBk, Me.ToolStripMenuItem_LogOp, Me.ToolStripMenuItem_LogUd})
        Me.ToolStripMenuItem_Log.Name = "ToolStripMenuItem_Log"
        Me.ToolStripMenuItem_Log.Size = New System.Drawing.Size(83, 20)
        Me.ToolStripMenuItem_Log.Text = "ログの確認"
        '
        'ToolStripMenuItem_LogBk
        '
        Me.ToolStripMenuItem_LogBk.Name = "ToolStripMenuItem_LogBk"
        Me.ToolStripMenuItem_LogBk.Size = New System.Drawing.Size(220, 22)
        Me.ToolStripMenuItem_LogBk.Text = "バックアップログの確認"
        '
        'ToolStripMenuItem_LogOp
        '
        Me.ToolStripMenuItem_LogOp.Name = "ToolStripMenuItem_LogOp"
        Me.ToolStripMenuItem_LogOp.Size = New System.Drawing.Size(220, 22)
        Me.ToolStripMenuItem_LogOp.Text = "オペレーションログの確認"
        '
        'ToolStripMenuItem_LogUd
        '
        Me.ToolStripMenuItem_LogUd.Name = "ToolStripMenuItem_LogUd"
        Me.ToolStripMenuItem_LogUd.Size = New System.Drawing.Size(220, 22)
        Me.ToolStripMenuItem_LogUd.Text = "アップデートログの確認"
        '
        'ToolStripMenuItem_ChgMode
        '
        Me.ToolStripMenuItem_ChgMode.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_Easy})
        Me.ToolStripMenuItem_ChgMode.Name = "ToolStripMenuItem_ChgMode"
        Me.ToolStripMenuItem_ChgMode.Size = New System.Drawing.Size(86, 20)
        Me.ToolStripMenuItem_ChgMode.Text = "モード切替"
        '
        'ToolStripMenuItem_Easy
        '
        Me.ToolStripMenuItem_Easy.Name = "ToolStripMenuItem_Easy"
        Me.ToolStripMenuItem_Easy.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripMenuItem_Easy.Text = "かんたんモード"
        '
        'ToolStripMenuItem_Help
        '
        Me.ToolStripMenuItem_Help.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_SubHelp, Me.ToolStripMenuItem_Version})
        Me.ToolStripMenuItem_Help.Name = "ToolStripMenuItem_Help"
        Me.ToolStripMenuItem_Help.Size = New System.Drawing.Size(62, 20)
        Me.ToolStripMenuItem_Help.Text = "ヘルプ"
        '
        'ToolStripMenuItem_SubHelp
        '
        Me.ToolStripMenuItem_SubHelp.Name = "ToolStripMenuItem_SubHelp"
        Me.ToolStripMenuItem_SubHelp.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripMenuItem_SubHelp.Text = "ヘルプ"
        '
        'ToolStripMenuItem_Version
        '
        Me.ToolStripMenuItem_Version.Name = "ToolStripMenuItem_Version"
        Me.ToolStripMenuItem_Version.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripMenuItem_Version.Text = "バージョン情報"
        '
        'SplitContainerBackup
        '
        Me.SplitContainerBackup.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerBackup.IsSplitterFixed = True
        Me.SplitContainerBackup.Location = New System.Drawing.Point(6, 246)
        Me.SplitContainerBackup.Name = "SplitContainerBackup"
        Me.SplitContainerBackup.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerBackup.Panel1
        '
        Me.SplitContainerBackup.Panel1.Controls.Add(Me.btnSetBackup1)
        Me.SplitContainerBackup.Panel1MinSize = 28
        Me.SplitContainerBackup.Panel2MinSize = 0
        Me.SplitContainerBackup.Size = New System.Drawing.Size(120, 32)
        Me.SplitContainerBackup.SplitterDistance = 28
        Me.SplitContainerBackup.SplitterWidth = 1
        Me.SplitContainerBackup.TabIndex = 3
        '
        'btnSetBackup1
        '
        Me.btnSetBackup1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnSetBackup1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnSetBackup1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSetBackup1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSetBackup1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSetBackup1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSetBackup1.Image = CType(resources.GetObject("btnSetBackup1.Image"), System.Drawing.Image)
        Me.btnSetBackup1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSetBackup1.Location = New System.Drawing.Point(0, 0)
        Me.btnSetBackup1.MaximumSize = New System.Drawing.Size(142, 28)
        Me.btnSetBackup1.Name = "btnSetBackup1"
        Me.btnSetBackup1.Size = New System.Drawing.Size(120, 28)
        Me.btnSetBackup1.TabIndex = 0
        Me.btnSetBackup1.Text = " バックアップ設定"
        Me.btnSetBackup1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSetBackup1.UseVisualStyleBackColor = False
        '
        'SplitContainerCommon1
        '
        Me.SplitContainerCommon1.IsSplitterFixed = True
        Me.SplitContainerCommon1.Location = New System.Drawing.Point(6, 304)
        Me.SplitContainerCommon1.Name = "SplitContainerCommon1"
        Me.SplitContainerCommon1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerCommon1.Panel1
        '
        Me.SplitContainerCommon1.Panel1.Controls.Add(Me.btnSetCommon1)
        Me.SplitContainerCommon1.Panel1MinSize = 28
        '
        'SplitContainerCommon1.Panel2
        '
        Me.SplitContainerCommon1.Panel2.Controls.Add(Me.SplitContainerCommon2)
        Me.SplitContainerCommon1.Panel2MinSize = 28
        Me.SplitContainerCommon1.Size = New System.Drawing.Size(120, 87)
        Me.SplitContainerCommon1.SplitterDistance = 28
        Me.SplitContainerCommon1.SplitterWidth = 1
        Me.SplitContainerCommon1.TabIndex = 7
        '
        'btnSetCommon1
        '
        Me.btnSetCommon1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnSetCommon1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnSetCommon1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSetCommon1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSetCommon1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSetCommon1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSetCommon1.Image = CType(resources.GetObject("btnSetCommon1.Image"), System.Drawing.Image)
        Me.btnSetCommon1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSetCommon1.Location = New System.Drawing.Point(0, 0)
        Me.btnSetCommon1.MaximumSize = New System.Drawing.Size(142, 28)
        Me.btnSetCommon1.Name = "btnSetCommon1"
        Me.btnSetCommon1.Size = New System.Drawing.Size(120, 28)
        Me.btnSetCommon1.TabIndex = 0
        Me.btnSetCommon1.Text = " 共通設定"
        Me.btnSetCommon1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSetCommon1.UseVisualStyleBackColor = False
        '
        'SplitContainerCommon2
        '
        Me.SplitContainerCommon2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerCommon2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerCommon2.Name = "SplitContainerCommon2"
        Me.SplitContainerCommon2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerCommon2.Panel1
        '
        Me.SplitContainerCommon2.Panel1.Controls.Add(Me.btnSetCommon2)
        Me.SplitContainerCommon2.Panel1MinSize = 28
        '
        'SplitContainerCommon2.Panel2
        '
        Me.SplitContainerCommon2.Panel2.Controls.Add(Me.btnSetCommon3)
        Me.SplitContainerCommon2.Size = New System.Drawing.Size(120, 58)
        Me.SplitContainerCommon2.SplitterDistance = 28
        Me.SplitContainerCommon2.SplitterWidth = 1
        Me.SplitContainerCommon2.TabIndex = 2
        Me.SplitContainerCommon2.TabStop = False
        '
        'btnSetCommon2
        '
        Me.btnSetCommon2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnSetCommon2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnSetCommon2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSetCommon2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSetCommon2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSetCommon2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSetCommon2.Image = CType(resources.GetObject("btnSetCommon2.Image"), System.Drawing.Image)
        Me.btnSetCommon2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSetCommon2.Location = New System.Drawing.Point(0, 0)
        Me.btnSetCommon2.MaximumSize = New System.Drawing.Size(142, 28)
        Me.btnSetCommon2.Name = "btnSetCommon2"
        Me.btnSetCommon2.Size = New System.Drawing.Size(120, 28)
        Me.btnSetCommon2.TabIndex = 2
        Me.btnSetCommon2.Text = " セキュリティ設定"
        Me.btnSetCommon2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSetCommon2.UseVisualStyleBackColor = False
        '
        'btnSetCommon3
        '
        Me.btnSetCommon3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnSetCommon3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnSetCommon3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSetCommon3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSetCommon3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSetCommon3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSetCommon3.Image = CType(resources.GetObject("btnSetCommon3.Image"), System.Drawing.Image)
        Me.btnSetCommon3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSetCommon3.Location = New System.Drawing.Point(0, 0)
        Me.btnSetCommon3.MaximumSize = New System.Drawing.Size(142, 28)
        Me.btnSetCommon3.Name = "btnSetCommon3"
        Me.btnSetCommon3.Size = New System.Drawing.Size(120, 28)
        Me.btnSetCommon3.TabIndex = 3
        Me.btnSetCommon3.Text = " メール送信設定"
        Me.btnSetCommon3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSetCommon3.UseVisualStyleBackColor = False
        '
        'SplitContainerLog
        '
        Me.SplitContainerLog.IsSplitterFixed = True
        Me.SplitContainerLog.Location = New System.Drawing.Point(6, 392)
        Me.SplitContainerLog.Name = "SplitContainerLog"
        Me.SplitContainerLog.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerLog.Panel1
        '
        Me.SplitContainerLog.Panel1.Controls.Add(Me.btnLogKind1)
        Me.SplitContainerLog.Panel1MinSize = 28
        '
        'SplitContainerLog.Panel2
        '
        Me.SplitContainerLog.Panel2.Controls.Add(Me.SplitContainerLogSub)
        Me.SplitContainerLog.Panel2MinSize = 28
        Me.SplitContainerLog.Size = New System.Drawing.Size(120, 86)
        Me.SplitContainerLog.SplitterDistance = 28
        Me.SplitContainerLog.SplitterWidth = 1
        Me.SplitContainerLog.TabIndex = 9
        '
        'btnLogKind1
        '
        Me.btnLogKind1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnLogKind1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnLogKind1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnLogKind1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnLogKind1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnLogKind1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnLogKind1.Image = CType(resources.GetObject("btnLogKind1.Image"), System.Drawing.Image)
        Me.btnLogKind1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLogKind1.Location = New System.Drawing.Point(0, 0)
        Me.btnLogKind1.MaximumSize = New System.Drawing.Size(142, 28)
        Me.btnLogKind1.Name = "btnLogKind1"
        Me.btnLogKind1.Size = New System.Drawing.Size(120, 28)
        Me.btnLogKind1.TabIndex = 0
        Me.btnLogKind1.Text = " バックアップ"
        Me.btnLogKind1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnLogKind1.UseVisualStyleBackColor = False
        '
        'SplitContainerLogSub
        '
        Me.SplitContainerLogSub.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerLogSub.IsSplitterFixed = True
        Me.SplitContainerLogSub.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerLogSub.Name = "SplitContainerLogSub"
        Me.SplitContainerLogSub.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerLogSub.Panel1
        '
        Me.SplitContainerLogSub.Panel1.Controls.Add(Me.btnLogKind2)
        Me.SplitContainerLogSub.Panel1MinSize = 28
        '
        'SplitContainerLogSub.Panel2
        '
        Me.SplitContainerLogSub.Panel2.Controls.Add(Me.btnLogKind3)
        Me.SplitContainerLogSub.Panel2MinSize = 28
        Me.SplitContainerLogSub.Size = New System.Drawing.Size(120, 57)
        Me.SplitContainerLogSub.SplitterDistance = 28
        Me.SplitContainerLogSub.SplitterWidth = 1
        Me.SplitContainerLogSub.TabIndex = 0
        '
        'btnLogKind2
        '
        Me.btnLogKind2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnLogKind2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnLogKind2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnLogKind2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnLogKind2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnLogKind2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnLogKind2.Image = CType(resources.GetObject("btnLogKind2.Image"), System.Drawing.Image)
        Me.btnLogKind2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLogKind2.Location = New System.Drawing.Point(0, 0)
        Me.btnLogKind2.MaximumSize = New System.Drawing.Size(142, 28)
        Me.btnLogKind2.Name = "btnLogKind2"
        Me.btnLogKind2.Size = New System.Drawing.Size(120, 28)
        Me.btnLogKind2.TabIndex = 1
        Me.btnLogKind2.Text = " リストア"
        Me.btnLogKind2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnLogKind2.UseVisualStyleBackColor = False
        '
        'btnLogKind3
        '
        Me.btnLogKind3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnLogKind3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnLogKind3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnLogKind3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnLogKind3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnLogKind3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnLogKind3.Image = CType(resources.GetObject("btnLogKind3.Image"), System.Drawing.Image)
        Me.btnLogKind3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLogKind3.Location = New System.Drawing.Point(0, 0)
        Me.btnLogKind3.MaximumSize = New System.Drawing.Size(142, 28)
        Me.btnLogKind3.Name = "btnLogKind3"
        Me.btnLogKind3.Size = New System.Drawing.Size(120, 28)
        Me.btnLogKind3.TabIndex = 2
        Me.btnLogKind3.Text = " オペレーション"
        Me.btnLogKind3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnLogKind3.UseVisualStyleBackColor = False
        '
        'btnSupport
        '
        Me.btnSupport.BackColor = System.Drawing.Color.Transparent
        Me.btnSupport.BackgroundImage = My.Resources.Resources.smenu_off_17
        Me.btnSupport.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSupport.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSupport.Location = New System.Drawing.Point(2, 182)
        Me.btnSupport.Name = "btnSupport"
        Me.btnSupport.Size = New System.Drawing.Size(130, 32)
        Me.btnSupport.TabIndex = 10
        Me.btnSupport.Text = "サポート"
        Me.btnSupport.UseVisualStyleBackColor = False
        '
        'btnLog
        '
        Me.btnLog.BackColor = System.Drawing.Color.Transparent
        Me.btnLog.BackgroundImage = My.Resources.Resources.smenu_off_15
        Me.btnLog.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLog.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnLog.Location = New System.Drawing.Point(2, 151)
        Me.btnLog.Name = "btnLog"
        Me.btnLog.Size = New System.Drawing.Size(130, 32)
        Me.btnLog.TabIndex = 8
        Me.btnLog.Text = "   ステータス&&ログ"
        Me.btnLog.UseVisualStyleBackColor = False
        '
        'btnOption
        '
        Me.btnOption.BackColor = System.Drawing.Color.Transparent
        Me.btnOption.BackgroundImage = My.Resources.Resources.smenu_off_13
        Me.btnOption.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOption.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOption.Location = New System.Drawing.Point(2, 120)
        Me.btnOption.Name = "btnOption"
        Me.btnOption.Size = New System.Drawing.Size(130, 32)
        Me.btnOption.TabIndex = 6
        Me.btnOption.Text = "オプション"
        Me.btnOption.UseVisualStyleBackColor = False
        '
        'btnRestore
        '
        Me.btnRestore.BackColor = System.Drawing.Color.Transparent
        Me.btnRestore.BackgroundImage = My.Resources.Resources.smenu_off_11
        Me.btnRestore.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRestore.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRestore.Location = New System.Drawing.Point(2, 89)
        Me.btnRestore.Name = "btnRestore"
        Me.btnRestore.Size = New System.Drawing.Size(130, 32)
        Me.btnRestore.TabIndex = 4
        Me.btnRestore.Text = " リストアと削除"
        Me.btnRestore.UseVisualStyleBackColor = False
        '
        'btnBackup
        '
        Me.btnBackup.BackColor = System.Drawing.Color.Transparent
        Me.btnBackup.BackgroundImage = My.Resources.Resources.smenu_off_03
        Me.btnBackup.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnBackup.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBackup.Location = New System.Drawing.Point(2, 58)
        Me.btnBackup.Name = "btnBackup"
        Me.btnBackup.Size = New System.Drawing.Size(130, 32)
        Me.btnBackup.TabIndex = 2
        Me.btnBackup.Text = "バックアップ"
        Me.btnBackup.UseVisualStyleBackColor = False
        '
        'btnHome
        '
        Me.btnHome.BackColor = System.Drawing.Color.Transparent
        Me.btnHome.BackgroundImage = My.Resources.Resources.smenu_off_01
        Me.btnHome.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnHome.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnHome.Location = New System.Drawing.Point(2, 27)
        Me.btnHome.Name = "btnHome"
        Me.btnHome.Size = New System.Drawing.Size(130, 32)
        Me.btnHome.TabIndex = 0
        Me.btnHome.Text = "ホーム"
        Me.btnHome.UseVisualStyleBackColor = False
        '
        'SplitContainerWelcome
        '
        Me.SplitContainerWelcome.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerWelcome.IsSplitterFixed = True
        Me.SplitContainerWelcome.Location = New System.Drawing.Point(7, 217)
        Me.SplitContainerWelcome.Name = "SplitContainerWelcome"
        Me.SplitContainerWelcome.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerWelcome.Panel1
        '
        Me.SplitContainerWelcome.Panel1.Controls.Add(Me.btnWelcome)
        Me.SplitContainerWelcome.Panel1MinSize = 28
        Me.SplitContainerWelcome.Panel2Collapsed = True
        Me.SplitContainerWelcome.Panel2MinSize = 0
        Me.SplitContainerWelcome.Size = New System.Drawing.Size(120, 28)
        Me.SplitContainerWelcome.SplitterDistance = 28
        Me.SplitContainerWelcome.TabIndex = 1
        '
        'btnWelcome
        '
        Me.btnWelcome.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnWelcome.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnWelcome.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnWelcome.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnWelcome.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnWelcome.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnWelcome.Image = CType(resources.GetObject("btnWelcome.Image"), System.Drawing.Image)
        Me.btnWelcome.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnWelcome.Location = New System.Drawing.Point(0, 0)
        Me.btnWelcome.MaximumSize = New System.Drawing.Size(142, 28)
        Me.btnWelcome.Name = "btnWelcome"
        Me.btnWelcome.Size = New System.Drawing.Size(120, 28)
        Me.btnWelcome.TabIndex = 0
        Me.btnWelcome.Text = " ようこそ"
        Me.btnWelcome.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnWelcome.UseVisualStyleBackColor = False
        '
        'SplitContainerRestore
        '
        Me.SplitContainerRestore.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerRestore.IsSplitterFixed = True
        Me.SplitContainerRestore.Location = New System.Drawing.Point(6, 275)
        Me.SplitContainerRestore.Name = "SplitContainerRestore"
        Me.SplitContainerRestore.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerRestore.Panel1
        '
        Me.SplitContainerRestore.Panel1.Controls.Add(Me.btnRestoreAndDel)
        Me.SplitContainerRestore.Panel1MinSize = 28
        Me.SplitContainerRestore.Panel2Collapsed = True
        Me.SplitContainerRestore.Panel2MinSize = 0
        Me.SplitContainerRestore.Size = New System.Drawing.Size(120, 28)
        Me.SplitContainerRestore.SplitterDistance = 28
        Me.SplitContainerRestore.TabIndex = 5
        '
        'btnRestoreAndDel
        '
        Me.btnRestoreAndDel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnRestoreAndDel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnRestoreAndDel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRestoreAndDel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRestoreAndDel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnRestoreAndDel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRestoreAndDel.Image = CType(resources.GetObject("btnRestoreAndDel.Image"), System.Drawing.Image)
        Me.btnRestoreAndDel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRestoreAndDel.Location = New System.Drawing.Point(0, 0)
        Me.btnRestoreAndDel.MaximumSize = New System.Drawing.Size(142, 28)
        Me.btnRestoreAndDel.Name = "btnRestoreAndDel"
        Me.btnRestoreAndDel.Size = New System.Drawing.Size(120, 28)
        Me.btnRestoreAndDel.TabIndex = 0
        Me.btnRestoreAndDel.Text = " リストアと削除"
        Me.btnRestoreAndDel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnRestoreAndDel.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.BackgroundImage = My.Resources.Resources.smenu_off_21
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClose.Location = New System.Drawing.Point(2, 530)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(130, 28)
        Me.btnClose.TabIndex = 16
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnEditSet
        '
        Me.btnEditSet.Location = New System.Drawing.Point(410, 478)
        Me.btnEditSet.Name = "btnEditSet"
        Me.btnEditSet.Size = New System.Drawing.Size(103, 26)
        Me.btnEditSet.TabIndex = 5
        Me.btnEditSet.Text = "編集"
        Me.btnEditSet.UseVisualStyleBackColor = True
        '
        'ImageListForLog
        '
        Me.ImageListForLog.Images.AddRange(New System.Drawing.Image() {CType(resources.GetObject("Information"), System.Drawing.Icon).ToBitmap, CType(resources.GetObject("Alert"), System.Drawing.Icon).ToBitmap, CType(resources.GetObject("Warning"), System.Drawing.Icon).ToBitmap, CType(resources.GetObject("Error"), System.Drawing.Icon).ToBitmap})
        Me.ImageListForLog.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListForLog.Images.SetKeyName(0, "Information.ico")
        Me.ImageListForLog.Images.SetKeyName(1, "Alert.ico")
        Me.ImageListForLog.Images.SetKeyName(2, "Warning.ico")
        Me.ImageListForLog.Images.SetKeyName(3, "Error.ico")
        '
        'tmrChgBtn
        '
        Me.tmrChgBtn.Interval = 500
        '
        'pnlLeftSide
        '
        Me.pnlLeftSide.BackgroundImage = CType(resources.GetObject("pnlLeftSide.BackgroundImage"), System.Drawing.Image)
        Me.pnlLeftSide.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlLeftSide.Location = New System.Drawing.Point(-1, 24)
        Me.pnlLeftSide.Name = "pnlLeftSide"
        Me.pnlLeftSide.Size = New System.Drawing.Size(136, 539)
        Me.pnlLeftSide.TabIndex = 94
        '
        'ManagePanels
        '
        Me.ManagePanels.BackColor = System.Drawing.Color.AntiqueWhite
        Me.ManagePanels.Controls.Add(Me.ManagedPanel2)
        Me.ManagePanels.Controls.Add(Me.ManagedPanel6)
        Me.ManagePanels.Controls.Add(Me.ManagedPanel1)
        Me.ManagePanels.Controls.Add(Me.ManagedPanel5)
        Me.ManagePanels.Controls.Add(Me.ManagedPanel4)
        Me.ManagePanels.Controls.Add(Me.ManagedPanel7)
        Me.ManagePanels.Controls.Add(Me.ManagedPanel8)
        Me.ManagePanels.Controls.Add(Me.ManagedPanel9)
        Me.ManagePanels.Controls.Add(Me.ManagedPanel10)
        Me.ManagePanels.Controls.Add(Me.ManagedPanel11)
        Me.ManagePanels.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ManagePanels.Location = New System.Drawing.Point(135, 27)
        Me.ManagePanels.Name = "ManagePanels"
        Me.ManagePanels.SelectedIndex = 0
        Me.ManagePanels.SelectedPanel = Me.ManagedPanel2
        Me.ManagePanels.Size = New System.Drawing.Size(652, 537)
        Me.ManagePanels.TabIndex = 91
        Me.ManagePanels.TabStop = False
        '
        'ManagedPanel2
        '
        Me.ManagedPanel2.BackColor = System.Drawing.Color.Linen
        Me.ManagedPanel2.Controls.Add(Me.TableLayoutPanel1)
        Me.ManagedPanel2.Controls.Add(Me.TabBackup)
        Me.ManagedPanel2.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel2.Name = "ManagedPanel2"
        Me.ManagedPanel2.Size = New System.Drawing.Size(652, 537)
        Me.ManagedPanel2.TabStop = False
        Me.ManagedPanel2.Text = "ManagedPanel2"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnCommit, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnDelSet, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAddSet, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(353, 509)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(294, 29)
        Me.TableLayoutPanel1.TabIndex = 97
        '
        'btnCommit
        '
        Me.btnCommit.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCommit.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCommit.Location = New System.Drawing.Point(199, 3)
        Me.btnCommit.Name = "btnCommit"
        Me.btnCommit.Size = New System.Drawing.Size(92, 23)
        Me.btnCommit.TabIndex = 2
        Me.btnCommit.Text = "確定"
        Me.btnCommit.UseVisualStyleBackColor = True
        '
        'btnDelSet
        '
        Me.btnDelSet.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelSet.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnDelSet.Location = New System.Drawing.Point(101, 3)
        Me.btnDelSet.Name = "btnDelSet"
        Me.btnDelSet.Size = New System.Drawing.Size(92, 23)
        Me.btnDelSet.TabIndex = 1
        Me.btnDelSet.Text = "設定削除"
        Me.btnDelSet.UseVisualStyleBackColor = True
        '
        'btnAddSet
        '
        Me.btnAddSet.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddSet.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnAddSet.Location = New System.Drawing.Point(3, 3)
        Me.btnAddSet.Name = "btnAddSet"
        Me.btnAddSet.Size = New System.Drawing.Size(92, 23)
        Me.btnAddSet.TabIndex = 0
        Me.btnAddSet.Text = "設定追加"
        Me.btnAddSet.UseVisualStyleBackColor = True
        '
        'TabBackup
        '
        Me.TabBackup.Controls.Add(Me.TabPage1)
        Me.TabBackup.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabBackup.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabBackup.Location = New System.Drawing.Point(0, 0)
        Me.TabBackup.Name = "TabBackup"
        Me.TabBackup.SelectedIndex = 0
        Me.TabBackup.Size = New System.Drawing.Size(652, 510)
        Me.TabBackup.TabIndex = 89
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage1.Controls.Add(Me.BackupSetting1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(644, 483)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "TabPage1"
        '
        'BackupSetting1
        '
        Me.BackupSetting1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BackupSetting1.Location = New System.Drawing.Point(7, 7)
        Me.BackupSetting1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.BackupSetting1.Name = "BackupSetting1"
        Me.BackupSetting1.Size = New System.Drawing.Size(633, 472)
        Me.BackupSetting1.TabIndex = 0
        '
        'ManagedPanel6
        '
        Me.ManagedPanel6.Controls.Add(Me.PanelOption2)
        Me.ManagedPanel6.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel6.Name = "ManagedPanel6"
        Me.ManagedPanel6.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel6.TabStop = False
        Me.ManagedPanel6.Text = "ManagedPanel6"
        '
        'PanelOption2
        '
        Me.PanelOption2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelOption2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelOption2.Controls.Add(Me.grpBoxAgent)
        Me.PanelOption2.Controls.Add(Me.grpBoxPanel9Part1)
        Me.PanelOption2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelOption2.Location = New System.Drawing.Point(0, 0)
        Me.PanelOption2.Name = "PanelOption2"
        Me.PanelOption2.Size = New System.Drawing.Size(0, 0)
        Me.PanelOption2.TabIndex = 82
        '
        'grpBoxAgent
        '
        Me.grpBoxAgent.Controls.Add(Me.btnPanel62OK)
        Me.grpBoxAgent.Controls.Add(Me.lblFix52)
        Me.grpBoxAgent.Controls.Add(Me.txtDomainName)
        Me.grpBoxAgent.Controls.Add(Me.txtAccountName)
        Me.grpBoxAgent.Controls.Add(Me.btnLoginTest)
        Me.grpBoxAgent.Controls.Add(Me.lblFix53)
        Me.grpBoxAgent.Controls.Add(Me.rdbUseAccount2)
        Me.grpBoxAgent.Controls.Add(Me.rdbUseAccount1)
        Me.grpBoxAgent.Controls.Add(Me.txtAccountPass)
        Me.grpBoxAgent.Location = New System.Drawing.Point(44, 229)
        Me.grpBoxAgent.Name = "grpBoxAgent"
        Me.grpBoxAgent.Size = New System.Drawing.Size(550, 168)
        Me.grpBoxAgent.TabIndex = 1
        Me.grpBoxAgent.TabStop = False
        Me.grpBoxAgent.Text = "Agentサービス実行権限の設定"
        '
        'btnPanel62OK
        '
        Me.btnPanel62OK.Location = New System.Drawing.Point(379, 122)
        Me.btnPanel62OK.Name = "btnPanel62OK"
        Me.btnPanel62OK.Size = New System.Drawing.Size(107, 23)
        Me.btnPanel62OK.TabIndex = 81
        Me.btnPanel62OK.Text = "適用"
        Me.btnPanel62OK.UseVisualStyleBackColor = True
        '
        'lblFix52
        '
        Me.lblFix52.AutoSize = True
        Me.lblFix52.Enabled = False
        Me.lblFix52.Location = New System.Drawing.Point(83, 100)
        Me.lblFix52.Name = "lblFix52"
        Me.lblFix52.Size = New System.Drawing.Size(55, 13)
        Me.lblFix52.TabIndex = 80
        Me.lblFix52.Text = "アカウント"
        '
        'txtDomainName
        '
        Me.txtDomainName.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDomainName.Location = New System.Drawing.Point(171, 69)
        Me.txtDomainName.MaxLength = 32
        Me.txtDomainName.Name = "txtDomainName"
        Me.txtDomainName.Size = New System.Drawing.Size(145, 20)
        Me.txtDomainName.TabIndex = 3
        '
        'txtAccountName
        '
        Me.txtAccountName.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtAccountName.Location = New System.Drawing.Point(171, 96)
        Me.txtAccountName.MaxLength = 32
        Me.txtAccountName.Name = "txtAccountName"
        Me.txtAccountName.Size = New System.Drawing.Size(145, 20)
        Me.txtAccountName.TabIndex = 4
        '
        'btnLoginTest
        '
        Me.btnLoginTest.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnLoginTest.Location = New System.Drawing.Point(379, 90)
        Me.btnLoginTest.Name = "btnLoginTest"
        Me.btnLoginTest.Size = New System.Drawing.Size(107, 24)
        Me.btnLoginTest.TabIndex = 6
        Me.btnLoginTest.Text = "ログインテスト"
        Me.btnLoginTest.UseVisualStyleBackColor = True
        '
        'lblFix53
        '
        Me.lblFix53.AutoSize = True
        Me.lblFix53.Enabled = False
        Me.lblFix53.Location = New System.Drawing.Point(83, 127)
        Me.lblFix53.Name = "lblFix53"
        Me.lblFix53.Size = New System.Drawing.Size(58, 13)
        Me.lblFix53.TabIndex = 78
        Me.lblFix53.Text = "パスワード"
        '
        'rdbUseAccount2
        '
        Me.rdbUseAccount2.AutoSize = True
        Me.rdbUseAccount2.Location = New System.Drawing.Point(69, 69)
        Me.rdbUseAccount2.Name = "rdbUseAccount2"
        Me.rdbUseAccount2.Size = New System.Drawing.Size(62, 17)
        Me.rdbUseAccount2.TabIndex = 2
        Me.rdbUseAccount2.Text = "ドメイン"
        Me.rdbUseAccount2.UseVisualStyleBackColor = True
        '
        'rdbUseAccount1
        '
        Me.rdbUseAccount1.AutoSize = True
        Me.rdbUseAccount1.Checked = True
        Me.rdbUseAccount1.Location = New System.Drawing.Point(69, 37)
        Me.rdbUseAccount1.Name = "rdbUseAccount1"
        Me.rdbUseAccount1.Size = New System.Drawing.Size(155, 17)
        Me.rdbUseAccount1.TabIndex = 1
        Me.rdbUseAccount1.TabStop = True
        Me.rdbUseAccount1.Text = "ローカルシステムアカウント"
        Me.rdbUseAccount1.UseVisualStyleBackColor = True
        '
        'txtAccountPass
        '
        Me.txtAccountPass.Enabled = False
        Me.txtAccountPass.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtAccountPass.Location = New System.Drawing.Point(171, 123)
        Me.txtAccountPass.MaxLength = 32
        Me.txtAccountPass.Name = "txtAccountPass"
        Me.txtAccountPass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtAccountPass.Size = New System.Drawing.Size(145, 20)
        Me.txtAccountPass.TabIndex = 5
        '
        'grpBoxPanel9Part1
        '
        Me.grpBoxPanel9Part1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBoxPanel9Part1.Controls.Add(Me.btnPanel61OK)
        Me.grpBoxPanel9Part1.Controls.Add(Me.lblPanel9Fix3)
        Me.grpBoxPanel9Part1.Controls.Add(Me.txtNewPasswordR)
        Me.grpBoxPanel9Part1.Controls.Add(Me.lblPanel9Fix2)
        Me.grpBoxPanel9Part1.Controls.Add(Me.txtNewPassword)
        Me.grpBoxPanel9Part1.Controls.Add(Me.lblPanel9Fix1)
        Me.grpBoxPanel9Part1.Controls.Add(Me.txtOldPassword)
        Me.grpBoxPanel9Part1.Location = New System.Drawing.Point(44, 42)
        Me.grpBoxPanel9Part1.Name = "grpBoxPanel9Part1"
        Me.grpBoxPanel9Part1.Size = New System.Drawing.Size(550, 162)
        Me.grpBoxPanel9Part1.TabIndex = 0
        Me.grpBoxPanel9Part1.TabStop = False
        Me.grpBoxPanel9Part1.Text = "セキュリティパスワードの管理"
        '
        'btnPanel61OK
        '
        Me.btnPanel61OK.Location = New System.Drawing.Point(379, 103)
        Me.btnPanel61OK.Name = "btnPanel61OK"
        Me.btnPanel61OK.Size = New System.Drawing.Size(107, 23)
        Me.btnPanel61OK.TabIndex = 3
        Me.btnPanel61OK.Text = "適用"
        Me.btnPanel61OK.UseVisualStyleBackColor = True
        '
        'lblPanel9Fix3
        '
        Me.lblPanel9Fix3.AutoSize = True
        Me.lblPanel9Fix3.Location = New System.Drawing.Point(42, 105)
        Me.lblPanel9Fix3.Name = "lblPanel9Fix3"
        Me.lblPanel9Fix3.Size = New System.Drawing.Size(137, 26)
        Me.lblPanel9Fix3.TabIndex = 9
        Me.lblPanel9Fix3.Text = "新しいパスワードを入力" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                   (確認用)："
        '
        'txtNewPasswordR
        '
        Me.txtNewPasswordR.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtNewPasswordR.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtNewPasswordR.Location = New System.Drawing.Point(203, 105)
        Me.txtNewPasswordR.MaxLength = 32
        Me.txtNewPasswordR.Name = "txtNewPasswordR"
        Me.txtNewPasswordR.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNewPasswordR.Size = New System.Drawing.Size(146, 20)
        Me.txtNewPasswordR.TabIndex = 2
        '
        'lblPanel9Fix2
        '
        Me.lblPanel9Fix2.AutoSize = True
        Me.lblPanel9Fix2.Location = New System.Drawing.Point(42, 74)
        Me.lblPanel9Fix2.Name = "lblPanel9Fix2"
        Me.lblPanel9Fix2.Size = New System.Drawing.Size(134, 13)
        Me.lblPanel9Fix2.TabIndex = 7
        Me.lblPanel9Fix2.Text = "新しいパスワードを入力："
        '
        'txtNewPassword
        '
        Me.txtNewPassword.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtNewPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtNewPassword.Location = New System.Drawing.Point(203, 71)
        Me.txtNewPassword.MaxLength = 32
        Me.txtNewPassword.Name = "txtNewPassword"
        Me.txtNewPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNewPassword.Size = New System.Drawing.Size(146, 20)
        Me.txtNewPassword.TabIndex = 1
        '
        'lblPanel9Fix1
        '
        Me.lblPanel9Fix1.AutoSize = True
        Me.lblPanel9Fix1.Location = New System.Drawing.Point(42, 40)
        Me.lblPanel9Fix1.Name = "lblPanel9Fix1"
        Me.lblPanel9Fix1.Size = New System.Drawing.Size(138, 13)
        Me.lblPanel9Fix1.TabIndex = 5
        Me.lblPanel9Fix1.Text = "現在のパスワードを入力："
        '
        'txtOldPassword
        '
        Me.txtOldPassword.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtOldPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtOldPassword.Location = New System.Drawing.Point(203, 37)
        Me.txtOldPassword.MaxLength = 32
        Me.txtOldPassword.Name = "txtOldPassword"
        Me.txtOldPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtOldPassword.Size = New System.Drawing.Size(146, 20)
        Me.txtOldPassword.TabIndex = 0
        '
        'ManagedPanel1
        '
        Me.ManagedPanel1.Controls.Add(Me.PanelHome)
        Me.ManagedPanel1.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel1.Name = "ManagedPanel1"
        Me.ManagedPanel1.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel1.TabStop = False
        Me.ManagedPanel1.Text = "ManagedPanel1"
        '
        'PanelHome
        '
        Me.PanelHome.BackColor = System.Drawing.Color.Transparent
        Me.PanelHome.BackgroundImage = CType(resources.GetObject("PanelHome.BackgroundImage"), System.Drawing.Image)
        Me.PanelHome.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PanelHome.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelHome.Controls.Add(Me.lblFixVersion)
        Me.PanelHome.Controls.Add(Me.lblVersion)
        Me.PanelHome.Controls.Add(Me.PanelButton6)
        Me.PanelHome.Controls.Add(Me.PanelButton4)
        Me.PanelHome.Controls.Add(Me.PanelButton3)
        Me.PanelHome.Controls.Add(Me.PanelButton2)
        Me.PanelHome.Controls.Add(Me.PanelButton1)
        Me.PanelHome.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelHome.Location = New System.Drawing.Point(0, 0)
        Me.PanelHome.Name = "PanelHome"
        Me.PanelHome.Size = New System.Drawing.Size(0, 0)
        Me.PanelHome.TabIndex = 93
        '
        'lblFixVersion
        '
        Me.lblFixVersion.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFixVersion.AutoSize = True
        Me.lblFixVersion.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFixVersion.Location = New System.Drawing.Point(461, 494)
        Me.lblFixVersion.Name = "lblFixVersion"
        Me.lblFixVersion.Size = New System.Drawing.Size(57, 13)
        Me.lblFixVersion.TabIndex = 37
        Me.lblFixVersion.Text = "バージョン"
        '
        'lblVersion
        '
        Me.lblVersion.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblVersion.Location = New System.Drawing.Point(541, 494)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(42, 13)
        Me.lblVersion.TabIndex = 35
        Me.lblVersion.Text = "*****"
        '
        'PanelButton6
        '
        Me.PanelButton6.BackgroundImage = My.Resources.Resources.homemenu_off_11
        Me.PanelButton6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelButton6.Location = New System.Drawing.Point(323, 380)
        Me.PanelButton6.Name = "PanelButton6"
        Me.PanelButton6.Size = New System.Drawing.Size(277, 97)
        Me.PanelButton6.TabIndex = 9
        '
        'PanelButton4
        '
        Me.PanelButton4.BackgroundImage = My.Resources.Resources.homemenu_off_07
        Me.PanelButton4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelButton4.Location = New System.Drawing.Point(323, 272)
        Me.PanelButton4.Name = "PanelButton4"
        Me.PanelButton4.Size = New System.Drawing.Size(277, 97)
        Me.PanelButton4.TabIndex = 9
        '
        'PanelButton3
        '
        Me.PanelButton3.BackgroundImage = My.Resources.Resources.homemenu_off_06
        Me.PanelButton3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelButton3.Location = New System.Drawing.Point(28, 272)
        Me.PanelButton3.Name = "PanelButton3"
        Me.PanelButton3.Size = New System.Drawing.Size(277, 97)
        Me.PanelButton3.TabIndex = 10
        '
        'PanelButton2
        '
        Me.PanelButton2.BackgroundImage = My.Resources.Resources.homemenu_off_03
        Me.PanelButton2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelButton2.Location = New System.Drawing.Point(323, 164)
        Me.PanelButton2.Name = "PanelButton2"
        Me.PanelButton2.Size = New System.Drawing.Size(277, 97)
        Me.PanelButton2.TabIndex = 9
        '
        'PanelButton1
        '
        Me.PanelButton1.BackgroundImage = My.Resources.Resources.homemenu_off_01
        Me.PanelButton1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PanelButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelButton1.Location = New System.Drawing.Point(28, 164)
        Me.PanelButton1.Name = "PanelButton1"
        Me.PanelButton1.Size = New System.Drawing.Size(277, 97)
        Me.PanelButton1.TabIndex = 8
        '
        'ManagedPanel5
        '
        Me.ManagedPanel5.Controls.Add(Me.PanelOption1)
        Me.ManagedPanel5.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel5.Name = "ManagedPanel5"
        Me.ManagedPanel5.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel5.TabStop = False
        Me.ManagedPanel5.Text = "ManagedPanel5"
        '
        'PanelOption1
        '
        Me.PanelOption1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelOption1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelOption1.Controls.Add(Me.grpBoxPanel8Part9)
        Me.PanelOption1.Controls.Add(Me.btnSetProxy)
        Me.PanelOption1.Controls.Add(Me.grpBoxPanel8Part8)
        Me.PanelOption1.Controls.Add(Me.grpBoxPanel8Part7)
        Me.PanelOption1.Controls.Add(Me.grpBoxPanel8Part6)
        Me.PanelOption1.Controls.Add(Me.grpBoxPanel8Part4)
        Me.PanelOption1.Controls.Add(Me.btnPanel5OK)
        Me.PanelOption1.Controls.Add(Me.btnPanel5Cancel)
        Me.PanelOption1.Controls.Add(Me.grpBoxPanel8Part5)
        Me.PanelOption1.Controls.Add(Me.grpBoxPanel8Part3)
        Me.PanelOption1.Controls.Add(Me.grpBoxPanel8Part1)
        Me.PanelOption1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelOption1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PanelOption1.Location = New System.Drawing.Point(0, 0)
        Me.PanelOption1.Name = "PanelOption1"
        Me.PanelOption1.Size = New System.Drawing.Size(0, 0)
        Me.PanelOption1.TabIndex = 81
        '
        'grpBoxPanel8Part9
        '
        Me.grpBoxPanel8Part9.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBoxPanel8Part9.Controls.Add(Me.chkBoxDriveLetter)
        Me.grpBoxPanel8Part9.Location = New System.Drawing.Point(407, 424)
        Me.grpBoxPanel8Part9.Name = "grpBoxPanel8Part9"
        Me.grpBoxPanel8Part9.Size = New System.Drawing.Size(220, 53)
        Me.grpBoxPanel8Part9.TabIndex = 7
        Me.grpBoxPanel8Part9.TabStop = False
        Me.grpBoxPanel8Part9.Text = "ドライブレター変更オプション"
        '
        'chkBoxDriveLetter
        '
        Me.chkBoxDriveLetter.AutoSize = True
        Me.chkBoxDriveLetter.Location = New System.Drawing.Point(19, 25)
        Me.chkBoxDriveLetter.Name = "chkBoxDriveLetter"
        Me.chkBoxDriveLetter.Size = New System.Drawing.Size(73, 17)
        Me.chkBoxDriveLetter.TabIndex = 0
        Me.chkBoxDriveLetter.Text = "追従する"
        Me.chkBoxDriveLetter.UseVisualStyleBackColor = True
        '
        'btnSetProxy
        '
        Me.btnSetProxy.Location = New System.Drawing.Point(23, 499)
        Me.btnSetProxy.Name = "btnSetProxy"
        Me.btnSetProxy.Size = New System.Drawing.Size(100, 26)
        Me.btnSetProxy.TabIndex = 8
        Me.btnSetProxy.TabStop = False
        Me.btnSetProxy.Text = "プロキシ設定"
        Me.btnSetProxy.UseVisualStyleBackColor = True
        '
        'grpBoxPanel8Part8
        '
        Me.grpBoxPanel8Part8.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBoxPanel8Part8.Controls.Add(Me.chkBoxTimeStampFAT)
        Me.grpBoxPanel8Part8.Location = New System.Drawing.Point(407, 362)
        Me.grpBoxPanel8Part8.Name = "grpBoxPanel8Part8"
        Me.grpBoxPanel8Part8.Size = New System.Drawing.Size(220, 56)
        Me.grpBoxPanel8Part8.TabIndex = 6
        Me.grpBoxPanel8Part8.TabStop = False
        Me.grpBoxPanel8Part8.Text = "FATタイムスタンプオプション"
        '
        'chkBoxTimeStampFAT
        '
        Me.chkBoxTimeStampFAT.AutoSize = True
        Me.chkBoxTimeStampFAT.Location = New System.Drawing.Point(19, 25)
        Me.chkBoxTimeStampFAT.Name = "chkBoxTimeStampFAT"
        Me.chkBoxTimeStampFAT.Size = New System.Drawing.Size(180, 17)
        Me.chkBoxTimeStampFAT.TabIndex = 0
        Me.chkBoxTimeStampFAT.Text = "2秒の差を同一時刻として扱う"
        Me.chkBoxTimeStampFAT.UseVisualStyleBackColor = True
        '
        'grpBoxPanel8Part7
        '
        Me.grpBoxPanel8Part7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBoxPanel8Part7.Controls.Add(Me.lblPanel8At0)
        Me.grpBoxPanel8Part7.Controls.Add(Me.lblPanel8At1)
        Me.grpBoxPanel8Part7.Controls.Add(Me.lblPanel8At2)
        Me.grpBoxPanel8Part7.Controls.Add(Me.lblPanel8At3)
        Me.grpBoxPanel8Part7.Controls.Add(Me.TrackBarAutoCompleter)
        Me.grpBoxPanel8Part7.Location = New System.Drawing.Point(214, 362)
        Me.grpBoxPanel8Part7.Name = "grpBoxPanel8Part7"
        Me.grpBoxPanel8Part7.Size = New System.Drawing.Size(178, 115)
        Me.grpBoxPanel8Part7.TabIndex = 5
        Me.grpBoxPanel8Part7.TabStop = False
        Me.grpBoxPanel8Part7.Text = "オートコンプリータ"
        '
        'lblPanel8At0
        '
        Me.lblPanel8At0.AutoSize = True
        Me.lblPanel8At0.Location = New System.Drawing.Point(69, 86)
        Me.lblPanel8At0.Name = "lblPanel8At0"
        Me.lblPanel8At0.Size = New System.Drawing.Size(27, 13)
        Me.lblPanel8At0.TabIndex = 17
        Me.lblPanel8At0.Text = "なし"
        '
        'lblPanel8At1
        '
        Me.lblPanel8At1.AutoSize = True
        Me.lblPanel8At1.Location = New System.Drawing.Point(69, 65)
        Me.lblPanel8At1.Name = "lblPanel8At1"
        Me.lblPanel8At1.Size = New System.Drawing.Size(33, 13)
        Me.lblPanel8At1.TabIndex = 16
        Me.lblPanel8At1.Text = "低速"
        '
        'lblPanel8At2
        '
        Me.lblPanel8At2.AutoSize = True
        Me.lblPanel8At2.Location = New System.Drawing.Point(69, 44)
        Me.lblPanel8At2.Name = "lblPanel8At2"
        Me.lblPanel8At2.Size = New System.Drawing.Size(90, 13)
        Me.lblPanel8At2.TabIndex = 15
        Me.lblPanel8At2.Text = "中速(デフォルト)"
        '
        'lblPanel8At3
        '
        Me.lblPanel8At3.AutoSize = True
        Me.lblPanel8At3.Location = New System.Drawing.Point(69, 24)
        Me.lblPanel8At3.Name = "lblPanel8At3"
        Me.lblPanel8At3.Size = New System.Drawing.Size(33, 13)
        Me.lblPanel8At3.TabIndex = 14
        Me.lblPanel8At3.Text = "高速"
        '
        'TrackBarAutoCompleter
        '
        Me.TrackBarAutoCompleter.AutoSize = False
        Me.TrackBarAutoCompleter.Location = New System.Drawing.Point(26, 18)
        Me.TrackBarAutoCompleter.Maximum = 3
        Me.TrackBarAutoCompleter.Name = "TrackBarAutoCompleter"
        Me.TrackBarAutoCompleter.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBarAutoCompleter.Size = New System.Drawing.Size(35, 88)
        Me.TrackBarAutoCompleter.TabIndex = 0
        '
        'grpBoxPanel8Part6
        '
        Me.grpBoxPanel8Part6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBoxPanel8Part6.Controls.Add(Me.lblPanel8Bk1)
        Me.grpBoxPanel8Part6.Controls.Add(Me.lblPanel8Bk2)
        Me.grpBoxPanel8Part6.Controls.Add(Me.lblPanel8Bk3)
        Me.grpBoxPanel8Part6.Controls.Add(Me.TrackBarSpeed)
        Me.grpBoxPanel8Part6.Location = New System.Drawing.Point(23, 362)
        Me.grpBoxPanel8Part6.Name = "grpBoxPanel8Part6"
        Me.grpBoxPanel8Part6.Size = New System.Drawing.Size(176, 115)
        Me.grpBoxPanel8Part6.TabIndex = 4
        Me.grpBoxPanel8Part6.TabStop = False
        Me.grpBoxPanel8Part6.Text = "バックアップ速度"
        '
        'lblPanel8Bk1
        '
        Me.lblPanel8Bk1.AutoSize = True
        Me.lblPanel8Bk1.Location = New System.Drawing.Point(66, 64)
        Me.lblPanel8Bk1.Name = "lblPanel8Bk1"
        Me.lblPanel8Bk1.Size = New System.Drawing.Size(33, 13)
        Me.lblPanel8Bk1.TabIndex = 16
        Me.lblPanel8Bk1.Text = "低速"
        '
        'lblPanel8Bk2
        '
        Me.lblPanel8Bk2.AutoSize = True
        Me.lblPanel8Bk2.Location = New System.Drawing.Point(67, 45)
        Me.lblPanel8Bk2.Name = "lblPanel8Bk2"
        Me.lblPanel8Bk2.Size = New System.Drawing.Size(33, 13)
        Me.lblPanel8Bk2.TabIndex = 15
        Me.lblPanel8Bk2.Text = "中速"
        '
        'lblPanel8Bk3
        '
        Me.lblPanel8Bk3.AutoSize = True
        Me.lblPanel8Bk3.Location = New System.Drawing.Point(67, 25)
        Me.lblPanel8Bk3.Name = "lblPanel8Bk3"
        Me.lblPanel8Bk3.Size = New System.Drawing.Size(90, 13)
        Me.lblPanel8Bk3.TabIndex = 14
        Me.lblPanel8Bk3.Text = "高速(デフォルト)"
        '
        'TrackBarSpeed
        '
        Me.TrackBarSpeed.AutoSize = False
        Me.TrackBarSpeed.Location = New System.Drawing.Point(26, 18)
        Me.TrackBarSpeed.Maximum = 3
        Me.TrackBarSpeed.Minimum = 1
        Me.TrackBarSpeed.Name = "TrackBarSpeed"
        Me.TrackBarSpeed.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBarSpeed.Size = New System.Drawing.Size(35, 66)
        Me.TrackBarSpeed.TabIndex = 0
        Me.TrackBarSpeed.Value = 1
        '
        'grpBoxPanel8Part4
        '
        Me.grpBoxPanel8Part4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBoxPanel8Part4.Controls.Add(Me.ListBoxExt)
        Me.grpBoxPanel8Part4.Controls.Add(Me.btnAddExt)
        Me.grpBoxPanel8Part4.Controls.Add(Me.txtAddExt)
        Me.grpBoxPanel8Part4.Controls.Add(Me.btnDelExt)
        Me.grpBoxPanel8Part4.Location = New System.Drawing.Point(363, 21)
        Me.grpBoxPanel8Part4.Name = "grpBoxPanel8Part4"
        Me.grpBoxPanel8Part4.Size = New System.Drawing.Size(264, 136)
        Me.grpBoxPanel8Part4.TabIndex = 2
        Me.grpBoxPanel8Part4.TabStop = False
        Me.grpBoxPanel8Part4.Text = "ファイル名、拡張子による除外"
        '
        'ListBoxExt
        '
        Me.ListBoxExt.FormattingEnabled = True
        Me.ListBoxExt.Location = New System.Drawing.Point(15, 45)
        Me.ListBoxExt.Name = "ListBoxExt"
        Me.ListBoxExt.Size = New System.Drawing.Size(182, 82)
        Me.ListBoxExt.TabIndex = 1
        '
        'btnAddExt
        '
        Me.btnAddExt.Location = New System.Drawing.Point(202, 76)
        Me.btnAddExt.Name = "btnAddExt"
        Me.btnAddExt.Size = New System.Drawing.Size(53, 23)
        Me.btnAddExt.TabIndex = 2
        Me.btnAddExt.Text = "追加"
        Me.btnAddExt.UseVisualStyleBackColor = True
        '
        'txtAddExt
        '
        Me.txtAddExt.BackColor = System.Drawing.Color.White
        Me.txtAddExt.Location = New System.Drawing.Point(15, 20)
        Me.txtAddExt.Name = "txtAddExt"
        Me.txtAddExt.Size = New System.Drawing.Size(182, 20)
        Me.txtAddExt.TabIndex = 0
        '
        'btnDelExt
        '
        Me.btnDelExt.Location = New System.Drawing.Point(203, 102)
        Me.btnDelExt.Name = "btnDelExt"
        Me.btnDelExt.Size = New System.Drawing.Size(52, 23)
        Me.btnDelExt.TabIndex = 3
        Me.btnDelExt.Text = "削除"
        Me.btnDelExt.UseVisualStyleBackColor = True
        '
        'btnPanel5OK
        '
        Me.btnPanel5OK.Location = New System.Drawing.Point(421, 499)
        Me.btnPanel5OK.Name = "btnPanel5OK"
        Me.btnPanel5OK.Size = New System.Drawing.Size(100, 26)
        Me.btnPanel5OK.TabIndex = 9
        Me.btnPanel5OK.Text = "適用"
        Me.btnPanel5OK.UseVisualStyleBackColor = True
        '
        'btnPanel5Cancel
        '
        Me.btnPanel5Cancel.Location = New System.Drawing.Point(527, 499)
        Me.btnPanel5Cancel.Name = "btnPanel5Cancel"
        Me.btnPanel5Cancel.Size = New System.Drawing.Size(100, 26)
        Me.btnPanel5Cancel.TabIndex = 10
        Me.btnPanel5Cancel.Text = "キャンセル"
        Me.btnPanel5Cancel.UseVisualStyleBackColor = True
        '
        'grpBoxPanel8Part5
        '
        Me.grpBoxPanel8Part5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBoxPanel8Part5.Controls.Add(Me.picLoad)
        Me.grpBoxPanel8Part5.Controls.Add(Me.lblPanel8Lv0)
        Me.grpBoxPanel8Part5.Controls.Add(Me.lblPanel8Lv1)
        Me.grpBoxPanel8Part5.Controls.Add(Me.lblPanel8Lv2)
        Me.grpBoxPanel8Part5.Controls.Add(Me.lblPanel8Lv3)
        Me.grpBoxPanel8Part5.Controls.Add(Me.lblPanel8Fix6)
        Me.grpBoxPanel8Part5.Controls.Add(Me.TrackBarLv)
        Me.grpBoxPanel8Part5.Controls.Add(Me.btnOpenFolderForLog)
        Me.grpBoxPanel8Part5.Controls.Add(Me.lblPanel8Fix3)
        Me.grpBoxPanel8Part5.Controls.Add(Me.nudSaveInterval)
        Me.grpBoxPanel8Part5.Controls.Add(Me.lblPanel8Fix2)
        Me.grpBoxPanel8Part5.Controls.Add(Me.lblPanel8Fix1)
        Me.grpBoxPanel8Part5.Controls.Add(Me.txtSaveLogPath)
        Me.grpBoxPanel8Part5.Location = New System.Drawing.Point(23, 164)
        Me.grpBoxPanel8Part5.Name = "grpBoxPanel8Part5"
        Me.grpBoxPanel8Part5.Size = New System.Drawing.Size(604, 190)
        Me.grpBoxPanel8Part5.TabIndex = 3
        Me.grpBoxPanel8Part5.TabStop = False
        Me.grpBoxPanel8Part5.Text = "ログファイルの保存設定"
        '
        'picLoad
        '
        Me.picLoad.BackColor = System.Drawing.Color.Transparent
        Me.picLoad.Image = CType(resources.GetObject("picLoad.Image"), System.Drawing.Image)
        Me.picLoad.Location = New System.Drawing.Point(405, 12)
        Me.picLoad.Name = "picLoad"
        Me.picLoad.Size = New System.Drawing.Size(63, 120)
        Me.picLoad.TabIndex = 18
        Me.picLoad.TabStop = False
        '
        'lblPanel8Lv0
        '
        Me.lblPanel8Lv0.AutoSize = True
        Me.lblPanel8Lv0.Location = New System.Drawing.Point(104, 102)
        Me.lblPanel8Lv0.Name = "lblPanel8Lv0"
        Me.lblPanel8Lv0.Size = New System.Drawing.Size(233, 13)
        Me.lblPanel8Lv0.TabIndex = 17
        Me.lblPanel8Lv0.Text = "Lv0：何も記録しません。(サポートの対象外)"
        '
        'lblPanel8Lv1
        '
        Me.lblPanel8Lv1.AutoSize = True
        Me.lblPanel8Lv1.Location = New System.Drawing.Point(104, 82)
        Me.lblPanel8Lv1.Name = "lblPanel8Lv1"
        Me.lblPanel8Lv1.Size = New System.Drawing.Size(225, 13)
        Me.lblPanel8Lv1.TabIndex = 16
        Me.lblPanel8Lv1.Text = "Lv1：バックアップの失敗のみを記録します。"
        '
        'lblPanel8Lv2
        '
        Me.lblPanel8Lv2.AutoSize = True
        Me.lblPanel8Lv2.Location = New System.Drawing.Point(104, 62)
        Me.lblPanel8Lv2.Name = "lblPanel8Lv2"
        Me.lblPanel8Lv2.Size = New System.Drawing.Size(275, 13)
        Me.lblPanel8Lv2.TabIndex = 15
        Me.lblPanel8Lv2.Text = "Lv2：バックアップの成功/失敗を記録します。（推奨）"
        '
        'lblPanel8Lv3
        '
        Me.lblPanel8Lv3.AutoSize = True
        Me.lblPanel8Lv3.Location = New System.Drawing.Point(104, 42)
        Me.lblPanel8Lv3.Name = "lblPanel8Lv3"
        Me.lblPanel8Lv3.Size = New System.Drawing.Size(178, 13)
        Me.lblPanel8Lv3.TabIndex = 14
        Me.lblPanel8Lv3.Text = "Lv3：すべての情報を記録します。"
        '
        'lblPanel8Fix6
        '
        Me.lblPanel8Fix6.AutoSize = True
        Me.lblPanel8Fix6.Location = New System.Drawing.Point(33, 21)
        Me.lblPanel8Fix6.Name = "lblPanel8Fix6"
        Me.lblPanel8Fix6.Size = New System.Drawing.Size(65, 13)
        Me.lblPanel8Fix6.TabIndex = 13
        Me.lblPanel8Fix6.Text = "記録レベル"
        '
        'TrackBarLv
        '
        Me.TrackBarLv.AutoSize = False
        Me.TrackBarLv.Location = New System.Drawing.Point(53, 36)
        Me.TrackBarLv.Maximum = 3
        Me.TrackBarLv.Name = "TrackBarLv"
        Me.TrackBarLv.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBarLv.Size = New System.Drawing.Size(35, 88)
        Me.TrackBarLv.TabIndex = 0
        '
        'btnOpenFolderForLog
        '
        Me.btnOpenFolderForLog.Location = New System.Drawing.Point(534, 135)
        Me.btnOpenFolderForLog.Name = "btnOpenFolderForLog"
        Me.btnOpenFolderForLog.Size = New System.Drawing.Size(53, 24)
        Me.btnOpenFolderForLog.TabIndex = 2
        Me.btnOpenFolderForLog.Text = "参照"
        Me.btnOpenFolderForLog.UseVisualStyleBackColor = True
        '
        'lblPanel8Fix3
        '
        Me.lblPanel8Fix3.AutoSize = True
        Me.lblPanel8Fix3.Location = New System.Drawing.Point(203, 165)
        Me.lblPanel8Fix3.Name = "lblPanel8Fix3"
        Me.lblPanel8Fix3.Size = New System.Drawing.Size(33, 13)
        Me.lblPanel8Fix3.TabIndex = 9
        Me.lblPanel8Fix3.Text = "日間"
        '
        'nudSaveInterval
        '
        Me.nudSaveInterval.Location = New System.Drawing.Point(136, 162)
        Me.nudSaveInterval.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.nudSaveInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSaveInterval.Name = "nudSaveInterval"
        Me.nudSaveInterval.Size = New System.Drawing.Size(66, 20)
        Me.nudSaveInterval.TabIndex = 3
        Me.nudSaveInterval.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudSaveInterval.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'lblPanel8Fix2
        '
        Me.lblPanel8Fix2.AutoSize = True
        Me.lblPanel8Fix2.Location = New System.Drawing.Point(18, 165)
        Me.lblPanel8Fix2.Name = "lblPanel8Fix2"
        Me.lblPanel8Fix2.Size = New System.Drawing.Size(96, 13)
        Me.lblPanel8Fix2.TabIndex = 5
        Me.lblPanel8Fix2.Text = "ログの保存期間："
        '
        'lblPanel8Fix1
        '
        Me.lblPanel8Fix1.AutoSize = True
        Me.lblPanel8Fix1.Location = New System.Drawing.Point(18, 140)
        Me.lblPanel8Fix1.Name = "lblPanel8Fix1"
        Me.lblPanel8Fix1.Size = New System.Drawing.Size(83, 13)
        Me.lblPanel8Fix1.TabIndex = 3
        Me.lblPanel8Fix1.Text = "ログの保存先："
        '
        'txtSaveLogPath
        '
        Me.txtSaveLogPath.BackColor = System.Drawing.Color.White
        Me.txtSaveLogPath.Location = New System.Drawing.Point(136, 137)
        Me.txtSaveLogPath.Name = "txtSaveLogPath"
        Me.txtSaveLogPath.ReadOnly = True
        Me.txtSaveLogPath.Size = New System.Drawing.Size(392, 20)
        Me.txtSaveLogPath.TabIndex = 1
        '
        'grpBoxPanel8Part3
        '
        Me.grpBoxPanel8Part3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBoxPanel8Part3.Controls.Add(Me.rdbGeneration2)
        Me.grpBoxPanel8Part3.Controls.Add(Me.rdbGeneration1)
        Me.grpBoxPanel8Part3.Location = New System.Drawing.Point(23, 75)
        Me.grpBoxPanel8Part3.Name = "grpBoxPanel8Part3"
        Me.grpBoxPanel8Part3.Size = New System.Drawing.Size(327, 82)
        Me.grpBoxPanel8Part3.TabIndex = 1
        Me.grpBoxPanel8Part3.TabStop = False
        Me.grpBoxPanel8Part3.Text = "世代ファイルの保存方式の設定"
        '
        'rdbGeneration2
        '
        Me.rdbGeneration2.AutoSize = True
        Me.rdbGeneration2.Checked = True
        Me.rdbGeneration2.Location = New System.Drawing.Point(19, 49)
        Me.rdbGeneration2.Name = "rdbGeneration2"
        Me.rdbGeneration2.Size = New System.Drawing.Size(157, 17)
        Me.rdbGeneration2.TabIndex = 1
        Me.rdbGeneration2.TabStop = True
        Me.rdbGeneration2.Text = "無制限に世代を更新する"
        Me.rdbGeneration2.UseVisualStyleBackColor = True
        '
        'rdbGeneration1
        '
        Me.rdbGeneration1.AutoSize = True
        Me.rdbGeneration1.Location = New System.Drawing.Point(19, 22)
        Me.rdbGeneration1.Name = "rdbGeneration1"
        Me.rdbGeneration1.Size = New System.Drawing.Size(264, 17)
        Me.rdbGeneration1.TabIndex = 0
        Me.rdbGeneration1.Text = "1日に更新する世代を1世代目のみに制限する"
        Me.rdbGeneration1.UseVisualStyleBackColor = True
        '
        'grpBoxPanel8Part1
        '
        Me.grpBoxPanel8Part1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBoxPanel8Part1.Controls.Add(Me.chkBoxRejectHide)
        Me.grpBoxPanel8Part1.Location = New System.Drawing.Point(23, 21)
        Me.grpBoxPanel8Part1.Name = "grpBoxPanel8Part1"
        Me.grpBoxPanel8Part1.Size = New System.Drawing.Size(327, 47)
        Me.grpBoxPanel8Part1.TabIndex = 0
        Me.grpBoxPanel8Part1.TabStop = False
        Me.grpBoxPanel8Part1.Text = "隠し属性ファイルの除外"
        '
        'chkBoxRejectHide
        '
        Me.chkBoxRejectHide.AutoSize = True
        Me.chkBoxRejectHide.Checked = True
        Me.chkBoxRejectHide.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBoxRejectHide.Location = New System.Drawing.Point(19, 21)
        Me.chkBoxRejectHide.Name = "chkBoxRejectHide"
        Me.chkBoxRejectHide.Size = New System.Drawing.Size(168, 17)
        Me.chkBoxRejectHide.TabIndex = 0
        Me.chkBoxRejectHide.Text = "隠し属性ファイルを除外する"
        Me.chkBoxRejectHide.UseVisualStyleBackColor = True
        '
        'ManagedPanel4
        '
        Me.ManagedPanel4.Controls.Add(Me.PanelRestore1)
        Me.ManagedPanel4.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel4.Name = "ManagedPanel4"
        Me.ManagedPanel4.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel4.TabStop = False
        Me.ManagedPanel4.Text = "ManagedPanel4"
        '
        'PanelRestore1
        '
        Me.PanelRestore1.BackColor = System.Drawing.Color.Linen
        Me.PanelRestore1.Controls.Add(Me.TabRestore)
        Me.PanelRestore1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelRestore1.Location = New System.Drawing.Point(0, 0)
        Me.PanelRestore1.Name = "PanelRestore1"
        Me.PanelRestore1.Size = New System.Drawing.Size(0, 0)
        Me.PanelRestore1.TabIndex = 79
        '
        'TabRestore
        '
        Me.TabRestore.Controls.Add(Me.TabPage2)
        Me.TabRestore.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabRestore.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabRestore.Location = New System.Drawing.Point(0, 0)
        Me.TabRestore.Name = "TabRestore"
        Me.TabRestore.SelectedIndex = 0
        Me.TabRestore.Size = New System.Drawing.Size(0, 0)
        Me.TabRestore.TabIndex = 90
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage2.Controls.Add(Me.SettingRestore1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 23)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(644, 510)
        Me.TabPage2.TabIndex = 0
        Me.TabPage2.Text = "TabPage2"
        '
        'SettingRestore1
        '
        Me.SettingRestore1._RestoreOrDelete = Nothing
        Me.SettingRestore1.BackColor = System.Drawing.SystemColors.Control
        Me.SettingRestore1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SettingRestore1.Location = New System.Drawing.Point(7, 8)
        Me.SettingRestore1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SettingRestore1.Name = "SettingRestore1"
        Me.SettingRestore1.Size = New System.Drawing.Size(631, 496)
        Me.SettingRestore1.TabIndex = 0
        '
        'ManagedPanel7
        '
        Me.ManagedPanel7.Controls.Add(Me.PanelOption3)
        Me.ManagedPanel7.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel7.Name = "ManagedPanel7"
        Me.ManagedPanel7.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel7.Text = "ManagedPanel7"
        '
        'PanelOption3
        '
        Me.PanelOption3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelOption3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelOption3.Controls.Add(Me.grpBoxSendMail)
        Me.PanelOption3.Controls.Add(Me.btnPanel7OK)
        Me.PanelOption3.Controls.Add(Me.btnPanel7Cancel)
        Me.PanelOption3.Controls.Add(Me.grpBoxMail)
        Me.PanelOption3.Controls.Add(Me.grpBoxSMTP1)
        Me.PanelOption3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelOption3.Location = New System.Drawing.Point(0, 0)
        Me.PanelOption3.Name = "PanelOption3"
        Me.PanelOption3.Size = New System.Drawing.Size(0, 0)
        Me.PanelOption3.TabIndex = 0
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
        Me.grpBoxSendMail.Location = New System.Drawing.Point(29, 372)
        Me.grpBoxSendMail.Name = "grpBoxSendMail"
        Me.grpBoxSendMail.Size = New System.Drawing.Size(347, 133)
        Me.grpBoxSendMail.TabIndex = 2
        Me.grpBoxSendMail.TabStop = False
        Me.grpBoxSendMail.Text = "メール通知設定"
        '
        'cmbSendMM
        '
        Me.cmbSendMM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSendMM.FormattingEnabled = True
        Me.cmbSendMM.Items.AddRange(New Object() {"00", "10", "20", "30", "40", "50"})
        Me.cmbSendMM.Location = New System.Drawing.Point(189, 99)
        Me.cmbSendMM.Name = "cmbSendMM"
        Me.cmbSendMM.Size = New System.Drawing.Size(50, 21)
        Me.cmbSendMM.TabIndex = 24
        '
        'lblFix62
        '
        Me.lblFix62.AutoSize = True
        Me.lblFix62.Location = New System.Drawing.Point(168, 102)
        Me.lblFix62.Name = "lblFix62"
        Me.lblFix62.Size = New System.Drawing.Size(14, 13)
        Me.lblFix62.TabIndex = 23
        Me.lblFix62.Text = "："
        '
        'cmbSendHH
        '
        Me.cmbSendHH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSendHH.FormattingEnabled = True
        Me.cmbSendHH.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"})
        Me.cmbSendHH.Location = New System.Drawing.Point(112, 99)
        Me.cmbSendHH.Name = "cmbSendHH"
        Me.cmbSendHH.Size = New System.Drawing.Size(50, 21)
        Me.cmbSendHH.TabIndex = 22
        '
        'lblFix61
        '
        Me.lblFix61.AutoSize = True
        Me.lblFix61.Location = New System.Drawing.Point(27, 102)
        Me.lblFix61.Name = "lblFix61"
        Me.lblFix61.Size = New System.Drawing.Size(59, 13)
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
        'btnPanel7OK
        '
        Me.btnPanel7OK.Location = New System.Drawing.Point(502, 445)
        Me.btnPanel7OK.Name = "btnPanel7OK"
        Me.btnPanel7OK.Size = New System.Drawing.Size(120, 26)
        Me.btnPanel7OK.TabIndex = 3
        Me.btnPanel7OK.Text = "適用"
        Me.btnPanel7OK.UseVisualStyleBackColor = True
        '
        'btnPanel7Cancel
        '
        Me.btnPanel7Cancel.Location = New System.Drawing.Point(502, 479)
        Me.btnPanel7Cancel.Name = "btnPanel7Cancel"
        Me.btnPanel7Cancel.Size = New System.Drawing.Size(120, 26)
        Me.btnPanel7Cancel.TabIndex = 4
        Me.btnPanel7Cancel.Text = "キャンセル"
        Me.btnPanel7Cancel.UseVisualStyleBackColor = True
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
        Me.grpBoxMail.Location = New System.Drawing.Point(29, 229)
        Me.grpBoxMail.Name = "grpBoxMail"
        Me.grpBoxMail.Size = New System.Drawing.Size(586, 137)
        Me.grpBoxMail.TabIndex = 1
        Me.grpBoxMail.TabStop = False
        Me.grpBoxMail.Text = "メールアドレス設定"
        '
        'btnSendTest3
        '
        Me.btnSendTest3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSendTest3.Location = New System.Drawing.Point(416, 103)
        Me.btnSendTest3.Name = "btnSendTest3"
        Me.btnSendTest3.Size = New System.Drawing.Size(73, 22)
        Me.btnSendTest3.TabIndex = 6
        Me.btnSendTest3.Text = "テスト送信"
        Me.btnSendTest3.UseVisualStyleBackColor = True
        '
        'btnSendTest2
        '
        Me.btnSendTest2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSendTest2.Location = New System.Drawing.Point(416, 77)
        Me.btnSendTest2.Name = "btnSendTest2"
        Me.btnSendTest2.Size = New System.Drawing.Size(73, 22)
        Me.btnSendTest2.TabIndex = 4
        Me.btnSendTest2.Text = "テスト送信"
        Me.btnSendTest2.UseVisualStyleBackColor = True
        '
        'btnSendTest1
        '
        Me.btnSendTest1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSendTest1.Location = New System.Drawing.Point(416, 51)
        Me.btnSendTest1.Name = "btnSendTest1"
        Me.btnSendTest1.Size = New System.Drawing.Size(73, 22)
        Me.btnSendTest1.TabIndex = 2
        Me.btnSendTest1.Text = "テスト送信"
        Me.btnSendTest1.UseVisualStyleBackColor = True
        '
        'txtAddrSend
        '
        Me.txtAddrSend.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtAddrSend.Location = New System.Drawing.Point(82, 23)
        Me.txtAddrSend.Name = "txtAddrSend"
        Me.txtAddrSend.Size = New System.Drawing.Size(318, 20)
        Me.txtAddrSend.TabIndex = 0
        '
        'lblFix106
        '
        Me.lblFix106.AutoSize = True
        Me.lblFix106.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFix106.Location = New System.Drawing.Point(30, 26)
        Me.lblFix106.Name = "lblFix106"
        Me.lblFix106.Size = New System.Drawing.Size(53, 13)
        Me.lblFix106.TabIndex = 16
        Me.lblFix106.Text = "送信者："
        '
        'txtAddrRecv3
        '
        Me.txtAddrRecv3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtAddrRecv3.Location = New System.Drawing.Point(82, 106)
        Me.txtAddrRecv3.Name = "txtAddrRecv3"
        Me.txtAddrRecv3.Size = New System.Drawing.Size(318, 20)
        Me.txtAddrRecv3.TabIndex = 5
        '
        'lblFix109
        '
        Me.lblFix109.AutoSize = True
        Me.lblFix109.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFix109.Location = New System.Drawing.Point(30, 109)
        Me.lblFix109.Name = "lblFix109"
        Me.lblFix109.Size = New System.Drawing.Size(49, 13)
        Me.lblFix109.TabIndex = 14
        Me.lblFix109.Text = "宛先３："
        '
        'txtAddrRecv2
        '
        Me.txtAddrRecv2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtAddrRecv2.Location = New System.Drawing.Point(82, 80)
        Me.txtAddrRecv2.Name = "txtAddrRecv2"
        Me.txtAddrRecv2.Size = New System.Drawing.Size(318, 20)
        Me.txtAddrRecv2.TabIndex = 3
        '
        'lblFix108
        '
        Me.lblFix108.AutoSize = True
        Me.lblFix108.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFix108.Location = New System.Drawing.Point(30, 83)
        Me.lblFix108.Name = "lblFix108"
        Me.lblFix108.Size = New System.Drawing.Size(49, 13)
        Me.lblFix108.TabIndex = 12
        Me.lblFix108.Text = "宛先２："
        '
        'txtAddrRecv1
        '
        Me.txtAddrRecv1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtAddrRecv1.Location = New System.Drawing.Point(82, 54)
        Me.txtAddrRecv1.Name = "txtAddrRecv1"
        Me.txtAddrRecv1.Size = New System.Drawing.Size(318, 20)
        Me.txtAddrRecv1.TabIndex = 1
        '
        'lblFix107
        '
        Me.lblFix107.AutoSize = True
        Me.lblFix107.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFix107.Location = New System.Drawing.Point(30, 57)
        Me.lblFix107.Name = "lblFix107"
        Me.lblFix107.Size = New System.Drawing.Size(49, 13)
        Me.lblFix107.TabIndex = 10
        Me.lblFix107.Text = "宛先１："
        '
        'grpBoxSMTP1
        '
        Me.grpBoxSMTP1.Controls.Add(Me.grpBoxSMTP12)
        Me.grpBoxSMTP1.Controls.Add(Me.grpBoxSMTP11)
        Me.grpBoxSMTP1.Location = New System.Drawing.Point(29, 17)
        Me.grpBoxSMTP1.Name = "grpBoxSMTP1"
        Me.grpBoxSMTP1.Size = New System.Drawing.Size(586, 204)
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
        Me.grpBoxSMTP12.Location = New System.Drawing.Point(16, 74)
        Me.grpBoxSMTP12.Name = "grpBoxSMTP12"
        Me.grpBoxSMTP12.Size = New System.Drawing.Size(554, 122)
        Me.grpBoxSMTP12.TabIndex = 2
        Me.grpBoxSMTP12.TabStop = False
        Me.grpBoxSMTP12.Text = "セキュリティと認証"
        '
        'txtSecurityPass
        '
        Me.txtSecurityPass.Enabled = False
        Me.txtSecurityPass.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSecurityPass.Location = New System.Drawing.Point(303, 44)
        Me.txtSecurityPass.Name = "txtSecurityPass"
        Me.txtSecurityPass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSecurityPass.Size = New System.Drawing.Size(189, 20)
        Me.txtSecurityPass.TabIndex = 2
        '
        'lblFix104
        '
        Me.lblFix104.AutoSize = True
        Me.lblFix104.Enabled = False
        Me.lblFix104.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFix104.Location = New System.Drawing.Point(237, 47)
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
        Me.cmbSelAttestation.Location = New System.Drawing.Point(104, 93)
        Me.cmbSelAttestation.Name = "cmbSelAttestation"
        Me.cmbSelAttestation.Size = New System.Drawing.Size(123, 21)
        Me.cmbSelAttestation.TabIndex = 4
        '
        'lblFix105
        '
        Me.lblFix105.AutoSize = True
        Me.lblFix105.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFix105.Location = New System.Drawing.Point(21, 97)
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
        Me.chkBoxAttestation.Location = New System.Drawing.Point(55, 67)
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
        Me.txtSecurityUser.Location = New System.Drawing.Point(303, 20)
        Me.txtSecurityUser.Name = "txtSecurityUser"
        Me.txtSecurityUser.Size = New System.Drawing.Size(189, 20)
        Me.txtSecurityUser.TabIndex = 1
        '
        'lblFix103
        '
        Me.lblFix103.AutoSize = True
        Me.lblFix103.Enabled = False
        Me.lblFix103.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFix103.Location = New System.Drawing.Point(237, 24)
        Me.lblFix103.Name = "lblFix103"
        Me.lblFix103.Size = New System.Drawing.Size(60, 13)
        Me.lblFix103.TabIndex = 1
        Me.lblFix103.Text = "ユーザ名："
        '
        'chkBoxUseSecurity
        '
        Me.chkBoxUseSecurity.AutoSize = True
        Me.chkBoxUseSecurity.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkBoxUseSecurity.Location = New System.Drawing.Point(33, 23)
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
        Me.grpBoxSMTP11.Size = New System.Drawing.Size(554, 50)
        Me.grpBoxSMTP11.TabIndex = 1
        Me.grpBoxSMTP11.TabStop = False
        Me.grpBoxSMTP11.Text = "設定"
        '
        'txtServerPort
        '
        Me.txtServerPort.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtServerPort.Location = New System.Drawing.Point(428, 18)
        Me.txtServerPort.Name = "txtServerPort"
        Me.txtServerPort.Size = New System.Drawing.Size(64, 20)
        Me.txtServerPort.TabIndex = 1
        Me.txtServerPort.Text = "25"
        Me.txtServerPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtServerName
        '
        Me.txtServerName.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtServerName.Location = New System.Drawing.Point(87, 18)
        Me.txtServerName.Name = "txtServerName"
        Me.txtServerName.Size = New System.Drawing.Size(230, 20)
        Me.txtServerName.TabIndex = 0
        '
        'lblFix102
        '
        Me.lblFix102.AutoSize = True
        Me.lblFix102.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFix102.Location = New System.Drawing.Point(351, 21)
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
        'ManagedPanel8
        '
        Me.ManagedPanel8.Controls.Add(Me.PanelLog1)
        Me.ManagedPanel8.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel8.Name = "ManagedPanel8"
        Me.ManagedPanel8.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel8.TabStop = False
        Me.ManagedPanel8.Text = "ManagedPanel8"
        '
        'PanelLog1
        '
        Me.PanelLog1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelLog1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelLog1.Controls.Add(Me.TabControlLogBk)
        Me.PanelLog1.Controls.Add(Me.btnPanel7Next)
        Me.PanelLog1.Controls.Add(Me.btnPanel7Prev)
        Me.PanelLog1.Controls.Add(Me.cmbPanel7SelectDay)
        Me.PanelLog1.Controls.Add(Me.lblPanel7Msg)
        Me.PanelLog1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelLog1.Location = New System.Drawing.Point(0, 0)
        Me.PanelLog1.Name = "PanelLog1"
        Me.PanelLog1.Size = New System.Drawing.Size(0, 0)
        Me.PanelLog1.TabIndex = 83
        '
        'TabControlLogBk
        '
        Me.TabControlLogBk.Location = New System.Drawing.Point(16, 74)
        Me.TabControlLogBk.Name = "TabControlLogBk"
        Me.TabControlLogBk.SelectedIndex = 0
        Me.TabControlLogBk.Size = New System.Drawing.Size(620, 444)
        Me.TabControlLogBk.TabIndex = 27
        '
        'btnPanel7Next
        '
        Me.btnPanel7Next.Enabled = False
        Me.btnPanel7Next.Location = New System.Drawing.Point(373, 39)
        Me.btnPanel7Next.Name = "btnPanel7Next"
        Me.btnPanel7Next.Size = New System.Drawing.Size(100, 23)
        Me.btnPanel7Next.TabIndex = 2
        Me.btnPanel7Next.Text = "次の日付 >"
        Me.btnPanel7Next.UseVisualStyleBackColor = True
        '
        'btnPanel7Prev
        '
        Me.btnPanel7Prev.Location = New System.Drawing.Point(152, 39)
        Me.btnPanel7Prev.Name = "btnPanel7Prev"
        Me.btnPanel7Prev.Size = New System.Drawing.Size(100, 23)
        Me.btnPanel7Prev.TabIndex = 0
        Me.btnPanel7Prev.Text = "< 前の日付"
        Me.btnPanel7Prev.UseVisualStyleBackColor = True
        '
        'cmbPanel7SelectDay
        '
        Me.cmbPanel7SelectDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPanel7SelectDay.FormattingEnabled = True
        Me.cmbPanel7SelectDay.Location = New System.Drawing.Point(258, 40)
        Me.cmbPanel7SelectDay.Name = "cmbPanel7SelectDay"
        Me.cmbPanel7SelectDay.Size = New System.Drawing.Size(109, 21)
        Me.cmbPanel7SelectDay.TabIndex = 1
        Me.cmbPanel7SelectDay.TabStop = False
        '
        'lblPanel7Msg
        '
        Me.lblPanel7Msg.AutoSize = True
        Me.lblPanel7Msg.Location = New System.Drawing.Point(25, 18)
        Me.lblPanel7Msg.Name = "lblPanel7Msg"
        Me.lblPanel7Msg.Size = New System.Drawing.Size(211, 13)
        Me.lblPanel7Msg.TabIndex = 21
        Me.lblPanel7Msg.Text = "バックアップのステータスを表示しています"
        '
        'ManagedPanel9
        '
        Me.ManagedPanel9.Controls.Add(Me.PanelLog2)
        Me.ManagedPanel9.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel9.Name = "ManagedPanel9"
        Me.ManagedPanel9.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel9.TabStop = False
        Me.ManagedPanel9.Text = "ManagedPanel8"
        '
        'PanelLog2
        '
        Me.PanelLog2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelLog2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelLog2.Controls.Add(Me.TabControlLogRt)
        Me.PanelLog2.Controls.Add(Me.btnPanel8Next)
        Me.PanelLog2.Controls.Add(Me.btnPanel8Prev)
        Me.PanelLog2.Controls.Add(Me.cmbPanel8SelectDay)
        Me.PanelLog2.Controls.Add(Me.lblPanel8Msg)
        Me.PanelLog2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelLog2.Location = New System.Drawing.Point(0, 0)
        Me.PanelLog2.Name = "PanelLog2"
        Me.PanelLog2.Size = New System.Drawing.Size(0, 0)
        Me.PanelLog2.TabIndex = 84
        '
        'TabControlLogRt
        '
        Me.TabControlLogRt.Location = New System.Drawing.Point(16, 74)
        Me.TabControlLogRt.Name = "TabControlLogRt"
        Me.TabControlLogRt.SelectedIndex = 0
        Me.TabControlLogRt.Size = New System.Drawing.Size(620, 444)
        Me.TabControlLogRt.TabIndex = 32
        '
        'btnPanel8Next
        '
        Me.btnPanel8Next.Enabled = False
        Me.btnPanel8Next.Location = New System.Drawing.Point(373, 39)
        Me.btnPanel8Next.Name = "btnPanel8Next"
        Me.btnPanel8Next.Size = New System.Drawing.Size(100, 23)
        Me.btnPanel8Next.TabIndex = 30
        Me.btnPanel8Next.Text = "次の日付 >"
        Me.btnPanel8Next.UseVisualStyleBackColor = True
        '
        'btnPanel8Prev
        '
        Me.btnPanel8Prev.Location = New System.Drawing.Point(152, 39)
        Me.btnPanel8Prev.Name = "btnPanel8Prev"
        Me.btnPanel8Prev.Size = New System.Drawing.Size(100, 23)
        Me.btnPanel8Prev.TabIndex = 28
        Me.btnPanel8Prev.Text = "< 前の日付"
        Me.btnPanel8Prev.UseVisualStyleBackColor = True
        '
        'cmbPanel8SelectDay
        '
        Me.cmbPanel8SelectDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPanel8SelectDay.FormattingEnabled = True
        Me.cmbPanel8SelectDay.Location = New System.Drawing.Point(258, 40)
        Me.cmbPanel8SelectDay.Name = "cmbPanel8SelectDay"
        Me.cmbPanel8SelectDay.Size = New System.Drawing.Size(109, 21)
        Me.cmbPanel8SelectDay.TabIndex = 29
        Me.cmbPanel8SelectDay.TabStop = False
        '
        'lblPanel8Msg
        '
        Me.lblPanel8Msg.AutoSize = True
        Me.lblPanel8Msg.Location = New System.Drawing.Point(25, 18)
        Me.lblPanel8Msg.Name = "lblPanel8Msg"
        Me.lblPanel8Msg.Size = New System.Drawing.Size(192, 13)
        Me.lblPanel8Msg.TabIndex = 31
        Me.lblPanel8Msg.Text = "リストアのステータスを表示しています"
        '
        'ManagedPanel10
        '
        Me.ManagedPanel10.Controls.Add(Me.PanelLog3)
        Me.ManagedPanel10.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel10.Name = "ManagedPanel10"
        Me.ManagedPanel10.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel10.TabStop = False
        Me.ManagedPanel10.Text = "ManagedPanel9"
        '
        'PanelLog3
        '
        Me.PanelLog3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelLog3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelLog3.Controls.Add(Me.ListViewPanel9)
        Me.PanelLog3.Controls.Add(Me.btnPanel9Next)
        Me.PanelLog3.Controls.Add(Me.btnPanel9Prev)
        Me.PanelLog3.Controls.Add(Me.cmbPanel9SelectDay)
        Me.PanelLog3.Controls.Add(Me.lblPanel9Msg)
        Me.PanelLog3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelLog3.Location = New System.Drawing.Point(0, 0)
        Me.PanelLog3.Name = "PanelLog3"
        Me.PanelLog3.Size = New System.Drawing.Size(0, 0)
        Me.PanelLog3.TabIndex = 86
        '
        'ListViewPanel9
        '
        Me.ListViewPanel9.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderOP1, Me.ColumnHeaderOP2, Me.ColumnHeaderOP3})
        Me.ListViewPanel9.FullRowSelect = True
        Me.ListViewPanel9.Location = New System.Drawing.Point(15, 74)
        Me.ListViewPanel9.MultiSelect = False
        Me.ListViewPanel9.Name = "ListViewPanel9"
        Me.ListViewPanel9.Size = New System.Drawing.Size(623, 433)
        Me.ListViewPanel9.SmallImageList = Me.ImageListForLog
        Me.ListViewPanel9.TabIndex = 22
        Me.ListViewPanel9.UseCompatibleStateImageBehavior = False
        Me.ListViewPanel9.View = System.Windows.Forms.View.Details
        '
        'ColumnHeaderOP1
        '
        Me.ColumnHeaderOP1.Text = "種類"
        '
        'ColumnHeaderOP2
        '
        Me.ColumnHeaderOP2.Text = "日時"
        Me.ColumnHeaderOP2.Width = 140
        '
        'ColumnHeaderOP3
        '
        Me.ColumnHeaderOP3.Text = "詳細"
        Me.ColumnHeaderOP3.Width = 400
        '
        'btnPanel9Next
        '
        Me.btnPanel9Next.Enabled = False
        Me.btnPanel9Next.Location = New System.Drawing.Point(373, 40)
        Me.btnPanel9Next.Name = "btnPanel9Next"
        Me.btnPanel9Next.Size = New System.Drawing.Size(100, 23)
        Me.btnPanel9Next.TabIndex = 21
        Me.btnPanel9Next.Text = "次の日付 >"
        Me.btnPanel9Next.UseVisualStyleBackColor = True
        '
        'btnPanel9Prev
        '
        Me.btnPanel9Prev.Location = New System.Drawing.Point(152, 39)
        Me.btnPanel9Prev.Name = "btnPanel9Prev"
        Me.btnPanel9Prev.Size = New System.Drawing.Size(100, 23)
        Me.btnPanel9Prev.TabIndex = 19
        Me.btnPanel9Prev.Text = "< 前の日付"
        Me.btnPanel9Prev.UseVisualStyleBackColor = True
        '
        'cmbPanel9SelectDay
        '
        Me.cmbPanel9SelectDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPanel9SelectDay.FormattingEnabled = True
        Me.cmbPanel9SelectDay.Location = New System.Drawing.Point(258, 40)
        Me.cmbPanel9SelectDay.Name = "cmbPanel9SelectDay"
        Me.cmbPanel9SelectDay.Size = New System.Drawing.Size(109, 21)
        Me.cmbPanel9SelectDay.TabIndex = 20
        Me.cmbPanel9SelectDay.TabStop = False
        '
        'lblPanel9Msg
        '
        Me.lblPanel9Msg.AutoSize = True
        Me.lblPanel9Msg.Location = New System.Drawing.Point(18, 10)
        Me.lblPanel9Msg.Name = "lblPanel9Msg"
        Me.lblPanel9Msg.Size = New System.Drawing.Size(190, 13)
        Me.lblPanel9Msg.TabIndex = 18
        Me.lblPanel9Msg.Text = "操作に関する履歴を表示しています"
        '
        'ManagedPanel11
        '
        Me.ManagedPanel11.Controls.Add(Me.PanelSupport)
        Me.ManagedPanel11.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel11.Name = "ManagedPanel11"
        Me.ManagedPanel11.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel11.TabStop = False
        Me.ManagedPanel11.Text = "ManagedPanel10"
        '
        'PanelSupport
        '
        Me.PanelSupport.BackColor = System.Drawing.Color.White
        Me.PanelSupport.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelSupport.Controls.Add(Me.UserControlSupport)
        Me.PanelSupport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelSupport.Location = New System.Drawing.Point(0, 0)
        Me.PanelSupport.Name = "PanelSupport"
        Me.PanelSupport.Size = New System.Drawing.Size(0, 0)
        Me.PanelSupport.TabIndex = 0
        '
        'UserControlSupport
        '
        Me.UserControlSupport._Activation = Nothing
        Me.UserControlSupport.actMode = AirBackSupport.userControlSupport.enmMode.プロダクトキー
        Me.UserControlSupport.BackColor = System.Drawing.Color.Transparent
        Me.UserControlSupport.BaseColor = System.Drawing.Color.Transparent
        Me.UserControlSupport.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.UserControlSupport.kindVersion = AirBackSupport.userControlSupport.enmVersion.PRO
        Me.UserControlSupport.Location = New System.Drawing.Point(105, 42)
        Me.UserControlSupport.logDirectory = ""
        Me.UserControlSupport.MaximumSize = New System.Drawing.Size(432, 433)
        Me.UserControlSupport.MinimumSize = New System.Drawing.Size(432, 433)
        Me.UserControlSupport.ModeAirBack = AirBackSupport.clsActivation.enmAirBack.AirBackFolderBase
        Me.UserControlSupport.ModeDebug = False
        Me.UserControlSupport.Name = "UserControlSupport"
        Me.UserControlSupport.proxyPass = ""
        Me.UserControlSupport.proxyUser = ""
        Me.UserControlSupport.ShowVersion = True
        Me.UserControlSupport.Size = New System.Drawing.Size(432, 433)
        Me.UserControlSupport.TabIndex = 0
        Me.UserControlSupport.VersionMain = ""
        Me.UserControlSupport.VersionMSSQL = ""
        Me.UserControlSupport.VersionOption = ""
        Me.UserControlSupport.withMenuButton = False
        '
        'frmHome
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AntiqueWhite
        Me.ClientSize = New System.Drawing.Size(789, 566)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.SplitContainerRestore)
        Me.Controls.Add(Me.SplitContainerWelcome)
        Me.Controls.Add(Me.SplitContainerBackup)
        Me.Controls.Add(Me.SplitContainerCommon1)
        Me.Controls.Add(Me.SplitContainerLog)
        Me.Controls.Add(Me.ManagePanels)
        Me.Controls.Add(Me.btnSupport)
        Me.Controls.Add(Me.btnLog)
        Me.Controls.Add(Me.btnOption)
        Me.Controls.Add(Me.btnRestore)
        Me.Controls.Add(Me.btnBackup)
        Me.Controls.Add(Me.btnHome)
        Me.Controls.Add(Me.MenuStripHome)
        Me.Controls.Add(Me.pnlLeftSide)
        Me.DataBindings.Add(New System.Windows.Forms.Binding("Location", My.MySettings.Default, "LocationFrmHome", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = My.MySettings.Default.LocationFrmHome
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(701, 524)
        Me.Name = "frmHome"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LB ファイル バックアップ 3 Server "
        Me.SplitContainerBackup.Panel1.ResumeLayout(False)
        Me.SplitContainerBackup.ResumeLayout(False)
        Me.SplitContainerCommon1.Panel1.ResumeLayout(False)
        Me.SplitContainerCommon1.Panel2.ResumeLayout(False)
        Me.SplitContainerCommon1.ResumeLayout(False)
        Me.SplitContainerCommon2.Panel1.ResumeLayout(False)
        Me.SplitContainerCommon2.Panel2.ResumeLayout(False)
        Me.SplitContainerCommon2.ResumeLayout(False)
        Me.SplitContainerLog.Panel1.ResumeLayout(False)
        Me.SplitContainerLog.Panel2.ResumeLayout(False)
        Me.SplitContainerLog.ResumeLayout(False)
        Me.SplitContainerLogSub.Panel1.ResumeLayout(False)
        Me.SplitContainerLogSub.Panel2.ResumeLayout(False)
        Me.SplitContainerLogSub.ResumeLayout(False)
        Me.SplitContainerWelcome.Panel1.ResumeLayout(False)
        Me.SplitContainerWelcome.ResumeLayout(False)
        Me.SplitContainerRestore.Panel1.ResumeLayout(False)
        Me.SplitContainerRestore.ResumeLayout(False)
        Me.ManagePanels.ResumeLayout(False)
        Me.ManagedPanel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabBackup.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.ManagedPanel6.ResumeLayout(False)
        Me.PanelOption2.ResumeLayout(False)
        Me.grpBoxAgent.ResumeLayout(False)
        Me.grpBoxAgent.PerformLayout()
        Me.grpBoxPanel9Part1.ResumeLayout(False)
        Me.grpBoxPanel9Part1.PerformLayout()
        Me.ManagedPanel1.ResumeLayout(False)
        Me.PanelHome.ResumeLayout(False)
        Me.PanelHome.PerformLayout()
        Me.ManagedPanel5.ResumeLayout(False)
        Me.PanelOption1.ResumeLayout(False)
        Me.grpBoxPanel8Part9.ResumeLayout(False)
        Me.grpBoxPanel8Part9.PerformLayout()
        Me.grpBoxPanel8Part8.ResumeLayout(False)
        Me.grpBoxPanel8Part8.PerformLayout()
        Me.grpBoxPanel8Part7.ResumeLayout(False)
        Me.grpBoxPanel8Part7.PerformLayout()
        CType(Me.TrackBarAutoCompleter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBoxPanel8Part6.ResumeLayout(False)
        Me.grpBoxPanel8Part6.PerformLayout()
        CType(Me.TrackBarSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBoxPanel8Part4.ResumeLayout(False)
        Me.grpBoxPanel8Part4.PerformLayout()
        Me.grpBoxPanel8Part5.ResumeLayout(False)
        Me.grpBoxPanel8Part5.PerformLayout()
        CType(Me.picLoad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBarLv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSaveInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBoxPanel8Part3.ResumeLayout(False)
        Me.grpBoxPanel8Part3.PerformLayout()
        Me.grpBoxPanel8Part1.ResumeLayout(False)
        Me.grpBoxPanel8Part1.PerformLayout()
        Me.ManagedPanel4.ResumeLayout(False)
        Me.PanelRestore1.ResumeLayout(False)
        Me.TabRestore.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ManagedPanel7.ResumeLayout(False)
        Me.PanelOption3.ResumeLayout(False)
        Me.grpBoxSendMail.ResumeLayout(False)
        Me.grpBoxSendMail.PerformLayout()
        Me.grpBoxMail.ResumeLayout(False)
        Me.grpBoxMail.PerformLayout()
        Me.grpBoxSMTP1.ResumeLayout(False)
        Me.grpBoxSMTP12.ResumeLayout(False)
        Me.grpBoxSMTP12.PerformLayout()
        Me.grpBoxSMTP11.ResumeLayout(False)
        Me.grpBoxSMTP11.PerformLayout()
        Me.ManagedPanel8.ResumeLayout(False)
        Me.PanelLog1.ResumeLayout(False)
        Me.PanelLog1.PerformLayout()
        Me.ManagedPanel9.ResumeLayout(False)
        Me.PanelLog2.ResumeLayout(False)
        Me.PanelLog2.PerformLayout()
        Me.ManagedPanel10.ResumeLayout(False)
        Me.PanelLog3.ResumeLayout(False)
        Me.PanelLog3.PerformLayout()
        Me.ManagedPanel11.ResumeLayout(False)
        Me.PanelSupport.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class

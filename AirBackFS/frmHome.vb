' Declares the controls and the instance state of the main home form, as one part of the partial
' class frmHome, which inherits Form. WithEvents on each control field lets any member of the
' class handle that control's events with a Handles clause. Friend access lets other code in the
' same assembly reach the controls directly. The remaining fields hold the backup settings, arrays
' of UserStatusMonitor for backup and restore, change flags and the backup options, and every
' member of the class shares them. Option Strict On forbids implicit narrowing, so Integer values
' need an explicit conversion before they go into the UShort fields below.
Option Explicit On
Option Strict On

Imports ReadWriteSettingFiles.ReadWriteSettingFiles
Imports ReadWriteSettingFiles.ReadWriteSettingFiles.typSettingMain
Imports ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateSettings
Imports SettingRestore.RestoreOrDelete
Imports AirBackSupport
Imports PanelController.Controls

Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmHome
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Split containers and buttons from here on are plain designer fields and stay Nothing until
    ''' the designer's initialization assigns them, so no handler can touch them before then.
    ''' </summary>
    Friend WithEvents SplitContainerLogSub As System.Windows.Forms.SplitContainer
    Friend WithEvents btnLogKind1 As System.Windows.Forms.Button
    Friend WithEvents btnLogKind2 As System.Windows.Forms.Button
    Friend WithEvents btnLogKind3 As System.Windows.Forms.Button
    Friend WithEvents SplitContainerCommon1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainerBackup As System.Windows.Forms.SplitContainer
    Friend WithEvents btnSetCommon1 As System.Windows.Forms.Button
    Friend WithEvents btnSetBackup1 As System.Windows.Forms.Button
    Friend WithEvents SplitContainerWelcome As System.Windows.Forms.SplitContainer
    Friend WithEvents btnWelcome As System.Windows.Forms.Button
    Friend WithEvents SplitContainerRestore As System.Windows.Forms.SplitContainer
    Friend WithEvents btnRestoreAndDel As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem_File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Import As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Export As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_End As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Backup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Restore As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Option As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Log As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_ChgMode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Help As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_SubHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_LogBk As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Easy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Version As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_GenAndShutdown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Security As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_LogOp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_LogUd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Folder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_MailAndInternet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnEditSet As System.Windows.Forms.Button
    Friend WithEvents ImageListForLog As System.Windows.Forms.ImageList
    Friend WithEvents PanelSupport As System.Windows.Forms.Panel
    Friend WithEvents btnPanel61OK As System.Windows.Forms.Button
    Friend WithEvents PanelButton6 As System.Windows.Forms.Panel
    Friend WithEvents PanelButton4 As System.Windows.Forms.Panel
    Friend WithEvents PanelButton3 As System.Windows.Forms.Panel
    Friend WithEvents PanelButton2 As System.Windows.Forms.Panel
    Friend WithEvents PanelButton1 As System.Windows.Forms.Panel
    Friend WithEvents btnPanel9Next As System.Windows.Forms.Button
    Friend WithEvents btnPanel9Prev As System.Windows.Forms.Button
    ''' <summary>
    ''' The day selector combo boxes on panels 8 and 9 sit beside Prev and Next buttons, so any
    ''' change to how a day is picked must keep the combo selection and the button steps in
    ''' agreement.
    ''' </summary>
    Friend WithEvents cmbPanel9SelectDay As System.Windows.Forms.ComboBox
    Friend WithEvents TabControlLogBk As System.Windows.Forms.TabControl
    Friend WithEvents TabControlLogRt As System.Windows.Forms.TabControl
    Friend WithEvents btnPanel8Next As System.Windows.Forms.Button
    Friend WithEvents btnPanel8Prev As System.Windows.Forms.Button
    Friend WithEvents cmbPanel8SelectDay As System.Windows.Forms.ComboBox
    Friend WithEvents lblPanel8Msg As System.Windows.Forms.Label
    Friend WithEvents lblFixVersion As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblPanel8Lv2 As System.Windows.Forms.Label
    Friend WithEvents lblPanel8Lv3 As System.Windows.Forms.Label
    Friend WithEvents lblFix61 As System.Windows.Forms.Label
    Friend WithEvents rdbReport3 As System.Windows.Forms.RadioButton
    Friend WithEvents rdbReport2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdbReport1 As System.Windows.Forms.RadioButton
    Friend WithEvents TabBackup As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The type is a control class from the SettingBackup library, used here as a tab page's
    ''' content rather than a standard WinForms control.
    ''' </summary>
    Friend WithEvents BackupSetting1 As SettingBackup.SettingBackup
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnCommit As System.Windows.Forms.Button
    Friend WithEvents btnDelSet As System.Windows.Forms.Button
    Friend WithEvents btnAddSet As System.Windows.Forms.Button
    Friend WithEvents TabRestore As System.Windows.Forms.TabControl
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lblFix52 As System.Windows.Forms.Label
    Friend WithEvents txtDomainName As System.Windows.Forms.TextBox
    Friend WithEvents grpBoxPanel8Part7 As System.Windows.Forms.GroupBox
    Friend WithEvents lblPanel8At0 As System.Windows.Forms.Label
    Friend WithEvents lblPanel8At1 As System.Windows.Forms.Label
    Friend WithEvents lblPanel8At2 As System.Windows.Forms.Label
    Friend WithEvents lblPanel8At3 As System.Windows.Forms.Label
    ''' <summary>
    ''' TrackBar.Value is an Integer, so under Option Strict copying it into _autoCompleter or
    ''' _backupSpeed needs an explicit conversion such as CUShort.
    ''' </summary>
    Friend WithEvents TrackBarAutoCompleter As System.Windows.Forms.TrackBar
    Friend WithEvents grpBoxPanel8Part6 As System.Windows.Forms.GroupBox
    Friend WithEvents lblPanel8Bk1 As System.Windows.Forms.Label
    Friend WithEvents lblPanel8Bk2 As System.Windows.Forms.Label
    Friend WithEvents lblPanel8Bk3 As System.Windows.Forms.Label
    Friend WithEvents TrackBarSpeed As System.Windows.Forms.TrackBar
    Friend WithEvents btnPanel62OK As System.Windows.Forms.Button
    Friend WithEvents ListViewPanel9 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeaderOP1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderOP2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderOP3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents grpBoxPanel8Part8 As System.Windows.Forms.GroupBox
    Friend WithEvents chkBoxTimeStampFAT As System.Windows.Forms.CheckBox
    Friend WithEvents pnlLeftSide As System.Windows.Forms.Panel
    ''' <summary>
    ''' VB names are case-insensitive, so the type is written with its namespace to keep it apart
    ''' from this field of the same spelling; inside the class an unqualified UserControlSupport
    ''' resolves to the field, not the type.
    ''' </summary>
    Friend WithEvents UserControlSupport As AirBackSupport.userControlSupport
    Friend WithEvents SettingRestore1 As SettingRestore.SettingRestore
    Friend WithEvents btnSetProxy As System.Windows.Forms.Button
    Friend WithEvents grpBoxPanel8Part9 As System.Windows.Forms.GroupBox
    Friend WithEvents chkBoxDriveLetter As System.Windows.Forms.CheckBox

#Region "変数定義"

#Region "設定情報保存用構造体"
    ''' <summary>
    ''' Public, so other forms and classes can read and replace the main backup settings without
    ''' going through this form's members.
    ''' </summary>
    Public _SettingMainForBk As ReadWriteSettingFiles.ReadWriteSettingFiles.typSettingMain
    ''' <summary>
    ''' Declared with no bounds, so the array is Nothing until it is assigned or ReDim'd; reading
    ''' Length or indexing before that throws NullReferenceException.
    ''' </summary>
    Public _SettingsSeparateForBk() As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateSettings
#End Region

#Region "設定情報保持用"
    ''' <summary>
    ''' An enum field starts at the enmScrMode member whose value is zero until code assigns it.
    ''' </summary>
    Private _eScrMode As enmScrMode
#End Region

#Region "リストビュー並び順保持用"
    ''' <summary>
    ''' Starts as SortOrder.None, the zero value, so the first sort of the list view has no previous
    ''' direction to flip from.
    ''' </summary>
    Private _ListViewSortOrder As System.Windows.Forms.SortOrder
#End Region

#Region "バックアップ・復旧状態保持用"
    ''' <summary>
    ''' Like the separate settings array, both monitor arrays are Nothing until allocated, so each
    ''' use must follow the code that sizes them.
    ''' </summary>
    Private _StatusMonitorBk() As UserStatusMonitor
    Private _StatusMonitorRt() As UserStatusMonitor
#End Region

#Region "変更状態保持フラグ"
    ''' <summary>
    ''' One flag per option screen, 0 to 3. Every element starts as False.
    ''' </summary>
    Private _isOptionChanged(3) As Boolean
#End Region

#Region "アカウント設定状態保持用"
    ''' <summary>
    ''' Starts False, so any path that depends on an account being set must run only after the flag
    ''' is raised.
    ''' </summary>
    Private _isSettedAccount As Boolean
#End Region

#Region "メール設定状態保持用"
    ''' <summary>
    ''' One flag per mail send test, 1 to 3. Same rule as _isOptionChanged: every element starts as False.
    ''' </summary>
    Private _isSettedMail(2) As Boolean
#End Region

#Region "バックアップ状態保持用"
    ''' <summary>
    ''' Nothing until assigned; VB's = operator treats Nothing and "" as equal, but calling a String
    ''' method on it throws.
    ''' </summary>
    Private _selectedDrive As String
    ''' <summary>
    ''' UShort holds 0 to 65535; CUShort of a negative Integer, for example -1, throws
    ''' OverflowException rather than wrapping.
    ''' </summary>
    Private _backupSpeed As UShort
    ''' <summary>
    ''' Same range rule as _backupSpeed, since both take their values from trackbar positions.
    ''' </summary>
    Private _autoCompleter As UShort
    ''' <summary>
    ''' The two Boolean options start False, which matches unchecked check boxes until settings are
    ''' loaded into them.
    ''' </summary>
    Private _timeStampFAT As Boolean
    Private _driveLetter As Boolean
#End Region

#End Region

#Region "タブコントロール用"

    '------------------------------------------------------------------------------------------------------
    '　変数名：  _tabDelete
    '  機能　：  復旧時編集セットのその他タブにつけた削除タブを保持するためのタブコントロール変数
    '　
    Private _tabDelete As TabControl
#End Region

#Region "削除タブを押したか保持するためのフラグ"

    '------------------------------------------------------------------------------------------------------
    '　変数名：  _isPushedDeleteTab
    '  機能　：  復旧時編集セットで押されてるタブが削除タブだった時の処理を抑制するためのフラグ
    '
    Private _isPushedDeleteTab As Boolean
#End Region

#Region "_SettingRestore"

    '------------------------------------------------------------------------------------------------------
    '　属性変数：_frmSelectNewDrive, _SettingRestore, _RestoreOrDelete
    '
#End Region

End Class

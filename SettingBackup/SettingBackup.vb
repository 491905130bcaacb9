' Declares the child controls of a Windows Forms user control for editing backup settings, along
' with its private state and the designer's container cleanup. The state includes three settings
' structures, two string dictionaries, and tuning values. Fixed icon numbers, exposed through a
' private enum, select images from the tree view's image list by index. Dispose releases the
' designer's component container before the base control.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SettingBackup
    Inherits System.Windows.Forms.UserControl

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control field is declared WithEvents, so Handles clauses bind to whatever instance the
    ''' field currently holds; assigning a new control moves the handlers to it.
    ''' </summary>
    Friend WithEvents SplitContainerSet As System.Windows.Forms.SplitContainer
    Friend WithEvents ImageListForTreeView As System.Windows.Forms.ImageList
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents TreeViewBackup As System.Windows.Forms.TreeView
    Friend WithEvents PanelSetting As System.Windows.Forms.Panel
    Friend WithEvents grpBoxMain As System.Windows.Forms.GroupBox
    Friend WithEvents grpBoxBackupMethod As System.Windows.Forms.GroupBox
    Friend WithEvents btnSchedule As System.Windows.Forms.Button
    Friend WithEvents cmbBackupMethod As System.Windows.Forms.ComboBox
    Friend WithEvents grpBoxShell As System.Windows.Forms.GroupBox
    Friend WithEvents lblFix4 As System.Windows.Forms.Label
    Friend WithEvents btnLogin As System.Windows.Forms.Button
    Friend WithEvents txtAccount As System.Windows.Forms.TextBox
    Friend WithEvents lblFix5 As System.Windows.Forms.Label
    Friend WithEvents txtDomain As System.Windows.Forms.TextBox
    Friend WithEvents lblFix3 As System.Windows.Forms.Label
    Friend WithEvents lblFix2 As System.Windows.Forms.Label
    Friend WithEvents lblFix1 As System.Windows.Forms.Label
    Friend WithEvents btnReferAfter As System.Windows.Forms.Button
    Friend WithEvents btnReferBefore As System.Windows.Forms.Button
    Friend WithEvents grpBoxSaveDel As System.Windows.Forms.GroupBox
    Friend WithEvents lblFix83 As System.Windows.Forms.Label
    Friend WithEvents lblFix81 As System.Windows.Forms.Label
    Friend WithEvents cmbDelMethod As System.Windows.Forms.ComboBox
    Friend WithEvents lblFix82 As System.Windows.Forms.Label
    Friend WithEvents numUpDwGeneration As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbGeneration As System.Windows.Forms.ComboBox
    Friend WithEvents grpBoxEncryption As System.Windows.Forms.GroupBox
    Friend WithEvents rdbEncryption2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdbEncryption1 As System.Windows.Forms.RadioButton
    Friend WithEvents grpBoxCompress As System.Windows.Forms.GroupBox
    Friend WithEvents rdbCompression2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdbCompression1 As System.Windows.Forms.RadioButton
    Friend WithEvents lblRejectFile As System.Windows.Forms.Label
    Friend WithEvents btnSubordination As System.Windows.Forms.Button
    Friend WithEvents btnRejectFile As System.Windows.Forms.Button
    Friend WithEvents lblTestB As System.Windows.Forms.Label
    Friend WithEvents btnPassword As System.Windows.Forms.Button
    Friend WithEvents lblSchdule As System.Windows.Forms.Label
    Friend WithEvents lblPasswd As System.Windows.Forms.Label
    Friend WithEvents lblTestA As System.Windows.Forms.Label
    Friend WithEvents tmrWatch As System.Windows.Forms.Timer
    Friend WithEvents txtShellAfter As System.Windows.Forms.TextBox
    Friend WithEvents txtShellBefore As System.Windows.Forms.TextBox
    Friend WithEvents lblTestQ As System.Windows.Forms.Label
    Friend WithEvents tmrKick As System.Windows.Forms.Timer
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents txtPasswd As System.Windows.Forms.TextBox
    Friend WithEvents lblFix6 As System.Windows.Forms.Label

    ''' <summary>
    ''' These are fixed Japanese labels kept as constants, meaning "shared" and "local disk", so the
    ''' same text is reused wherever they appear.
    ''' </summary>
    Private Const FIX_SP As String = "共有"
    Private Const FIX_LD As String = "ローカルディスク"

    Private _accessLog As AccessLog.AccessLog

    ''' <summary>
    ''' There are three structures from ReadWriteSettingFiles: one main-settings value, two values
    ''' of the separate-settings type, and one single-setting value.
    ''' </summary>
    Private _tSettingMainBk As ReadWriteSettingFiles.ReadWriteSettingFiles.typSettingMain
    Private _tSeparateSettingsBk As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateSettings
    Private _tSeparateSettingsComp As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateSettings

    Private _tNowSetting As ReadWriteSettingFiles.ReadWriteSettingFiles.typSetting

    Private _defColor As Color

    Private _lastNode As TreeNode

    '暗号パスフレーズ

    '体感調整用変数
    Private _backupSpeed As UShort

    '予測変換用
    Private _autoCompleter As UShort

    Private _timeStampFAT As Boolean

    '社内ボランティアシステム向け
    Private _driveLetter As Boolean

    'Microsoftのアイコン番号メモる
    Private Const ICON_Unset As Integer = 0

    ''' <summary>
    ''' Icon numbers are zero-based positions in ImageListForTreeView, so each constant must match
    ''' the order in which images were added to that list.
    ''' </summary>
    Private Const ICON_RealTimeP As Integer = 1
    Private Const ICON_RealTimeD As Integer = 2
    Private Const ICON_RealTimeC As Integer = 3
    Private Const ICON_ScheduleP As Integer = 4
    Private Const ICON_ScheduleD As Integer = 5
    Private Const ICON_ScheduleC As Integer = 6

    ''' <summary>ImageListForTreeView の番号 (P:自身の設定 D:設定の変更 C:上位の設定に含まれる)</summary>
    Private Enum enmImages
        ''' <summary>
        ''' Each enum member aliases one constant, so changing a constant moves every member that
        ''' uses it. For example, iconKeyEnebledRootFolder resolves to ICON_ScheduleP = 4, the fifth
        ''' image in the list.
        ''' </summary>
        iconUncheckEmptyFolder = ICON_Unset
        iconKeyEnebledNormalFolder = ICON_RealTimeP
        iconKeyModifiedNormalFolder = ICON_RealTimeD
        iconCheckEmptyNormalFolder = ICON_RealTimeC
        iconKeyEnebledRootFolder = ICON_ScheduleP
        iconKeyModifiedRootFolder = ICON_ScheduleD
        iconCheckEmptyRootFolder = ICON_ScheduleC
    End Enum

    ''' <summary>
    ''' Both dictionaries map string keys to string values. A key can appear only once, so Add with
    ''' an existing key throws, while indexer assignment replaces the value.
    ''' </summary>
    Private _listShare As Dictionary(Of String, String)
    Private _listLocal As Dictionary(Of String, String)

    'UserControl は、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure MyBase.Dispose still runs if disposing the component
        ' container throws.
        Try
            ' Managed components are disposed only when disposing is True, which means an explicit
            ' Dispose call rather than finalization. The check also skips the call when no
            ' container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class

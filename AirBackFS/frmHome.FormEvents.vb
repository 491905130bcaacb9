' Wires the home window's events: outside callers pass restore results and readiness through this
' form to the restore-processing object, and that object's drive queries are relayed back to
' frmStartup. On load the form hooks the settings-saving event, centres itself while the stored
' location still equals _FirstPoint, shows the version and presses the home button to pick the
' first screen. Change events from the option controls set one of four flags in _isOptionChanged,
' one index per option group. The password boxes wipe text made only of ChrW(1) characters as soon
' as the user types or presses Delete.
Imports LogMesageLvl = AccessLog.AccessLog.enmMessageLevel
Imports System.Configuration
Imports System.Reflection
Imports AirBackSupport

Partial Public Class frmHome
    Inherits System.Windows.Forms.Form

#Region "メンバー変数"
    ''' <summary>
    ''' Declared WithEvents so the DriveSelected handler below can store the chosen drive path in
    ''' _selectedDrive.
    ''' </summary>
    Private WithEvents _frmSelectNewDrive As dlgSelectNewDrive

    ''' <summary>
    ''' リストアorデリート処理クラス
    ''' </summary>
    ''' <remarks></remarks>
    Private WithEvents _SettingRestore As SettingRestore.SettingRestore

    ''' <summary>
    ''' リストアorデリート種別
    ''' </summary>
    ''' <remarks></remarks>
    Private WithEvents _RestoreOrDelete As SettingRestore.RestoreOrDelete

#End Region
#Region "起動用処理"
    ''' <summary>
    ''' ログボタンクリックを実行する
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub ClickBtnLog()
        ' Raises btnLog's Click handlers as if the user had clicked it; PerformClick does nothing
        ' when the button is disabled or hidden.
        Me.btnLog.PerformClick()
    End Sub
#End Region
#Region "リストア処理プロパティ"
    ''' <summary>
    ''' リストア処理結果を受信するメソッド
    ''' </summary>
    ''' <param name="iRet">
    ''' リストア処理結果
    ''' <para>	0:成功   	以外:失敗</para>
    ''' </param>
    ''' <remarks></remarks>
    Public Sub SetRstResult(ByVal iRet As Integer)
        ' A result that arrives while no restore object exists is dropped without error.
        If _SettingRestore IsNot Nothing Then
            _SettingRestore.SetRstResult(iRet)
        End If
    End Sub

    ''' <summary>
    ''' リストア画面の準備が完了したことを処理クラスに通知するメソッド
    ''' </summary>
    ''' <param name="IsReady">準備完了の時True。未完了の時False。</param>
    ''' <remarks></remarks>
    Public Sub SetRstReady(ByVal IsReady As Boolean)
        If _SettingRestore IsNot Nothing Then
            _SettingRestore.SetRstReady(IsReady)
        End If
    End Sub
#End Region
#Region "起動用処理"
    ''' <summary>
    ''' サポートボタンクリックを実行する
    ''' </summary>
    ''' <remarks></remarks>
    Public Function KickSupportForm() As Boolean
        ' Starts the support screen by running btnSupport's Click handlers.
        Me.btnSupport.PerformClick()
    End Function
#End Region
#Region "リストア時用処理"
    ''' <summary>
    ''' 他のDriveが選択済みであることを通知する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub _SettingRestore_SendRSE() Handles _SettingRestore.SendRSE
        ' The restore object asks for this notice to be relayed to frmStartup.
        frmStartup.SendRSE()
    End Sub

    ''' <summary>
    ''' Driveが選択されているかの問い合わせ
    ''' </summary>
    ''' <param name="isOK"></param>
    ''' <remarks></remarks>
    Private Sub _SettingRestore_SendRST(ByRef isOK As Boolean) Handles _SettingRestore.SendRST
        ' isOK is ByRef, so frmStartup's answer reaches the code that raised SendRST through this
        ' argument.
        isOK = frmStartup.SendRST()
    End Sub
#End Region
#Region "設定関連イベント"
    Private Sub Settings_SettingChanging(ByVal sender As Object, ByVal e As System.Configuration.SettingChangingEventArgs)
        Try
            ' Refuses to save the form location while it is minimized or maximized, so only a
            ' normal-state position is ever stored in LocationFrmHome.
            If WindowState <> FormWindowState.Normal AndAlso e.SettingName = "LocationFrmHome" Then
                e.Cancel = True
            End If
        Catch ex As System.Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Fault_Log, Now, LogMesageLvl.Err_Message, Me.Name, _
                                MethodBase.GetCurrentMethod.Name, _
                                0, 0, 0, "", ex.Message, "", "", "")
            ' Rethrows with the method name prefixed to the message; the original exception is not
            ' attached as the inner exception.
            Throw New System.ApplicationException(MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub
#End Region
#Region "ディスクが挿しかえられた時の通知を受ける"
    Private Sub _frmSelectNewDrive_DriveSelected(ByVal drivePath As String) Handles _frmSelectNewDrive.DriveSelected
        _selectedDrive = drivePath
    End Sub
#End Region
#Region "ロード、ファイナライズ関連イベント"
    Private Sub frmHome_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Ag_Version As String
        Dim Ui_Version As String

        Try
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Fault_Log, _
                                Now, _
                                LogMesageLvl.Info_Message, _
                                Me.Name, _
                                MethodBase.GetCurrentMethod.Name, _
                                0, 0, 0, "", _
                                "ノーマル画面表示", "", "", "")

            'ユーザー設定 保存直前イベント 追加
            AddHandler My.Settings.SettingChanging, AddressOf Settings_SettingChanging

            'ファイルのない初回起動後
            If My.Settings.LocationFrmHome = _FirstPoint Then
                ' Centres the form on the primary screen. For example, a 1920x1080 screen and an
                ' 800x600 form give (1920/2-800/2, 1080/2-600/2) = (560, 240).
                My.Settings.LocationFrmHome = New Point( _
                    (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width / 2) - (Me.Width / 2), _
                     System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height / 2 - Me.Height / 2)
            End If

            ' Layout stays suspended while the caption changes and the home screen is built, then
            ' resumes once.
            Me.SuspendLayout()
            Ui_Version = ""
            Ag_Version = ""
            ' The third argument is False here but True in the double-click handler.
            CommonVB.CommonFunc.GetMeVersionWithAgent(Ui_Version, Ag_Version, False)
            ' Appends to the caption set in the designer rather than replacing it.
            Me.Text &= "Version " & Ui_Version
            Me.lblVersion.Text = Ui_Version
            ' Clicking the home button runs its handler, which chooses the screen shown at
            ' start-up.
            Me.btnHome.PerformClick()   '初期画面を設定
            Me.ResumeLayout()
        Catch ex As System.Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Fault_Log, Now, LogMesageLvl.Err_Message, Me.Name, _
                                MethodBase.GetCurrentMethod.Name, _
                                0, 0, 0, "", ex.Message, "", "", "")
            ' The error is shown to the user instead of being rethrown, so the form still opens.
            MessageBox.Show(Me, MethodBase.GetCurrentMethod.Name & ":" & ex.Message, _
                            "FileBackup エラー", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Double-clicking the version label shows both the UI and agent versions, which the caption
    ''' does not.
    ''' </summary>
    Private Sub lblVersion_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblVersion.DoubleClick
        Dim Ag_Version As String
        Dim Ui_Version As String
        Ui_Version = ""
        Ag_Version = ""
        CommonVB.CommonFunc.GetMeVersionWithAgent(Ui_Version, Ag_Version, True)
        MessageBox.Show(Me, "Version UI:" & Ui_Version & vbCrLf & _
                        "Version AG:" & Ag_Version, _
                        "バージョン情報", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Information)
    End Sub
#End Region
#Region "保存直前イベント"
    Private Sub OptionZeroChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles nudSaveInterval.ValueChanged, _
        txtSaveLogPath.TextChanged, _
        rdbGeneration1.CheckedChanged, _
        rdbGeneration2.CheckedChanged, _
        txtAddExt.TextChanged, _
        chkBoxRejectHide.CheckedChanged, _
        TrackBarLv.ValueChanged, _
        TrackBarAutoCompleter.ValueChanged, _
        TrackBarSpeed.ValueChanged, _
        chkBoxTimeStampFAT.CheckedChanged

        ' Flag 0 covers the general save, log, generation, extension, level and speed options.
        _isOptionChanged(0) = True
    End Sub
    Private Sub OptionOneChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtOldPassword.TextChanged, _
        txtNewPassword.TextChanged, _
        txtNewPasswordR.TextChanged

        ' Flag 1 covers the password-change boxes.
        _isOptionChanged(1) = True
    End Sub
    ''' <summary>
    ''' Flag 2 covers the account choice and the account and domain fields.
    ''' </summary>
    Private Sub OptionTwoChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles rdbUseAccount1.CheckedChanged, _
        rdbUseAccount2.CheckedChanged, _
        txtAccountName.TextChanged, _
        txtAccountPass.TextChanged, _
        txtDomainName.TextChanged

        'パスワードのクリアーは この画面移動時に行う
        _isOptionChanged(2) = True
    End Sub
    Private Sub OptionThreeChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtAddrRecv1.TextChanged, _
        txtAddrRecv2.TextChanged, _
        txtAddrRecv3.TextChanged, _
        txtAddrSend.TextChanged, _
        cmbSendHH.SelectedIndexChanged, _
        cmbSendMM.SelectedIndexChanged, _
        chkBoxUseSecurity.CheckedChanged, _
        txtServerName.TextChanged, _
        txtServerPort.TextChanged, _
        txtSecurityUser.TextChanged, _
        txtSecurityPass.TextChanged, _
        chkBoxAttestation.CheckedChanged, _
        cmbSelAttestation.SelectedIndexChanged, _
        rdbReport1.CheckedChanged, _
        rdbReport2.CheckedChanged, _
        rdbReport3.CheckedChanged

        ' Flag 3 covers the mail report, server and authentication settings.
        _isOptionChanged(3) = True
    End Sub
#End Region
#Region "パスワード入力制御"
    ''' <summary>
    ''' If the box holds only ChrW(1) characters, for example three of them for a length of 3, it is
    ''' emptied before the typed key is handled. An empty box also matches, because a zero-length
    ''' fill equals "".
    ''' </summary>
    Private Sub txtPassword_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOldPassword.KeyPress, txtNewPassword.KeyPress, txtNewPasswordR.KeyPress, txtAccountPass.KeyPress
        Dim strPass As String
        strPass = DirectCast(sender, TextBox).Text
        If (New String(ChrW(&H1), strPass.Length)) = strPass Then
            DirectCast(sender, TextBox).Text = ""
        End If
    End Sub
    Private Sub txtPassword_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles txtOldPassword.PreviewKeyDown, txtNewPassword.PreviewKeyDown, txtNewPasswordR.PreviewKeyDown, txtAccountPass.PreviewKeyDown
        Dim strPass As String
        strPass = DirectCast(sender, TextBox).Text
        ' Delete raises no KeyPress, so it needs this separate check; any other key is ignored
        ' here.
        If (e.KeyCode = Keys.Delete) AndAlso ((New String(ChrW(&H1), strPass.Length)) = strPass) Then
            DirectCast(sender, TextBox).Text = ""
        End If
    End Sub
#End Region
End Class

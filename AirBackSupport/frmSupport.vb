' Hosts the support user control in a form and turns its result into the form's DialogResult. The
' constructor copies the caller's arguments and the shared settings (log folder, file collector,
' resource manager, proxy) into the control. It then calls Init. When the control raises
' ReturnMenu, the form closes with OK if activation succeeded and Cancel if not.
Imports CommonVB

Public Class frmSupport
    Sub New(ByVal isDebug As Boolean, ByVal iniFile As String, ByVal version As String, _
            ByVal eAirBack As clsActivation.enmAirBack, _
            ByVal supportLimit As String, _
            ByVal issubscription As Boolean, _
            Optional ByVal versionMSSQL As String = "", Optional ByVal versionOp As String = "")

        ' この呼び出しは、Windows フォーム デザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

        Try
            ' These properties are assigned before Init, so they are already in place when Init
            ' runs.
            Me.UserControlSupport.ModeAirBack = eAirBack
            Me.UserControlSupport.VersionMain = version
            Me.UserControlSupport.VersionMSSQL = versionMSSQL
            Me.UserControlSupport.VersionOption = versionOp
            Me.UserControlSupport.logDirectory = _logDir

            Me.UserControlSupport.SetSupportFileCollector = _SupportFileCollector

            Me.UserControlSupport.SetSubscriptionFlag = issubscription
            Me.UserControlSupport.SetLimitSupport = supportLimit

            ' The shared resource manager and proxy settings are passed through, and the remaining
            ' flags and objects are fixed at False or Nothing.
            Me.UserControlSupport.Init(isDebug, iniFile,
                                       False, False, False, False, _rm,
                                       Nothing, Nothing, Nothing, Nothing,
                                       _proxyUser, _proxyPass, _proxyHost, _isUseIESetting,
                                       False, False)

            ' Cancel is the default, so closing the form any other way reports that activation did
            ' not happen.
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Catch ex As Exception
            ' If setup fails, the error is logged and the form still opens.
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
        End Try

    End Sub

    Private Sub frmSupport_Load(sender As Object, e As EventArgs) Handles Me.Load
        If _rm IsNot Nothing Then
            Me.Icon = CType(_rm.GetObject("iconLB"), Icon)
        Else
            Me.Icon = My.Resources.AirBackIcon
        End If

    End Sub

    Private Sub UserControlSupport_ReturnMenu(ByVal isActivated As Boolean) Handles UserControlSupport.ReturnMenu
        Try
            ' A successful activation gives OK to the caller that opened the form; every other
            ' result gives Cancel.
            If isActivated = True Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            End If

            Me.Close()
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
        End Try
    End Sub
End Class

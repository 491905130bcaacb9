' Runs the hidden startup form of a tray application that drives a separate backup agent process.
' frmStartup_Load performs the whole start-up in a fixed order: single-instance check, INI read,
' logging, support-control initialisation, settings load, agent channel, and then the timers and
' drive-polling worker. After that the form is only a host for the tray icon. Its timers keep the
' icon in step with the agent's status files and with how many backup destinations can be reached.
' Agent events arrive through _FromAgent, and commands go out through _ToAgent. A drive-letter
' change is handled in two steps: KickExecuteMedia stores a four-character code, and KickFindMedia
' starts tmrKick. tmrKick then rewrites the shared settings with ChangeNewDriveSetting and tells
' the agent to reload them.
Imports CommunicateAgent
Imports ReadWriteSettingFiles.ReadWriteSettingFiles
Imports CommonVB.CommonFunc
Imports System.IO
Imports AirBackSupport.userControlSupport
Imports AirBackSupport

''' <summary>
''' Stays invisible: Load sets Visible to False, and the user works with it only through
''' NotifyIconAirBack and its context menu. Another running instance can detect it through the
''' signal file watched by FileSystemWatcherKick.
''' </summary>
Public Class frmStartup
    ''' <summary>
    ''' Native export that fills three integers with a stored date. GetRegInfo prints the date only
    ''' when all three values are non-zero.
    ''' </summary>
    Private Declare Function GetInstallDateFromRegistry Lib "AirBackCommons.dll" _
    Alias "GetInstallDateFromRegistry" (ByRef year As Integer, ByRef month As Integer, ByRef day As Integer) As Boolean

    Private Declare Function GetExpirationDateFromRegistry Lib "AirBackCommons.dll" _
    Alias "GetExpirationDateFromRegistry" (ByRef year As Integer, ByRef month As Integer, ByRef day As Integer) As Boolean

    ''' <summary>
    ''' Fills a byte buffer supplied by the caller. GetRegInfo passes the first element by reference
    ''' together with the buffer length, then decodes the bytes as ASCII.
    ''' </summary>
    Private Declare Function GetActivationKeyFromRegistry Lib "AirBackCommons.dll" _
    Alias "GetActivationKeyFromRegistry" (ByRef buf As Byte, ByVal length As Long) As Boolean

    ''' <summary>
    ''' CheckDuplicate uses this to bring up the window of an instance that is already running, when
    ''' that instance has a main window handle.
    ''' </summary>
    Declare Function ShowWindow Lib "USER32.DLL" (ByVal handle As IntPtr, ByVal style As Integer) As Integer

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

#Region "内部変数"
    ''' <summary>
    ''' Events from the agent arrive here, for example errors, media found and media executed. Some
    ''' of them are raised while a message box or wizard is open, so the handlers check whether
    ''' _frmHome exists before they touch it.
    ''' </summary>
    Private WithEvents _FromAgent As FromAgent
    ''' <summary>
    ''' Sends commands to the agent and raises AnsStartRST with the agent's reply to a restore
    ''' start.
    ''' </summary>
    Private WithEvents _ToAgent As ToAgent

    ''' <summary>
    ''' Exists only while the first-time wizard opened by Load is alive. The menu handlers and the
    ''' drive worker test it, with IsDisposed, to block or allow actions.
    ''' </summary>
    Private _frmFirstTime As frmFirstTime

    Private _userControlSupport As userControlSupport
    ''' <summary>
    ''' Latest drive snapshot written by the background worker. Each entry has the form "C:\,1",
    ''' where 1 means the drive is ready and 0 means it is not.
    ''' </summary>
    Private _lstDrivesNow() As String
    ''' <summary>
    ''' Baseline drive snapshot the worker compares against. It stays Nothing until the first poll
    ''' finds at least one eligible drive, and it is replaced by a copy of the latest snapshot
    ''' whenever a difference is found.
    ''' </summary>
    Private _lstDrivesBak() As String
    ''' <summary>
    ''' Set to ExecuteMedia by KickExecuteMedia. tmrMain_Tick switches on this value.
    ''' </summary>
    Private _eTimerMode As enmTimerMode = enmTimerMode.None
    ''' <summary>
    ''' Four-character code from the agent: old letter, kind, process code, new letter.
    ''' KickExecuteMedia stores it and tmrKick_Tick reads it, so the ExecuteMedia event must arrive
    ''' before the timer fires for the code to be acted on.
    ''' </summary>
    Private _LetterKindOwner As String = ""
    ''' <summary>
    ''' While True, tmrIcon alternates between two error icons. It is cleared by ResetErrorOccur, by
    ''' closing the balloon, and by opening the log from the menu.
    ''' </summary>
    Private _IsErrorOccur As Boolean = False
    ''' <summary>
    ''' Set only when Windows shutdown is the reason the form is closing. In that case FormClosing
    ''' skips the quit confirmation.
    ''' </summary>
    Private _IsShutDown As Boolean = False

    ''' <summary>
    ''' Result of CheckActiveDrive. None means every active destination is reachable, or there are
    ''' none. Part means some are reachable. All means none of them is reachable, even though the
    ''' name suggests the opposite.
    ''' </summary>
    Private Enum enmAllDriveStatus
        None = 0
        Part
        All
    End Enum

    ''' <summary>
    ''' Derived by GetActStatus from the kind of files in the STATUS folder. RESTORE takes
    ''' precedence over BACKUP.
    ''' </summary>
    Private Enum enmActStatus
        WAIT = 0
        RESTORE
        BACKUP
    End Enum

    Private Enum enmTimerMode
        None = 0
        FindMedia
        ExecuteMedia
    End Enum

#End Region

#Region "定数"
    ''' <summary>
    ''' Both support messages also serve as markers. NotifyIconAirBack_BalloonTipClicked compares
    ''' the current balloon text with them to tell a license balloon from an error balloon.
    ''' </summary>
    Private Const MSG_SUPPORT1 As String = "ライセンスをお持ちの方は、ここをクリックして" & vbCrLf &
        "LB ファイル バックアップ 3 Server のユーザ登録を開始できます。"
    Private Const MSG_SUPPORT2 As String = "RC版の有効期限は2011年9月30日となります。"
    ''' <summary>
    ''' Name of the empty signal file. A second instance creates it to ask this instance to open its
    ''' home window.
    ''' </summary>
    Private Const FILE_CMD As String = "ActiveWindow.txt"
#End Region

#Region "公開関数"

    ''' <summary>
    ''' Clears the blinking error state and puts back the normal icon straight away instead of
    ''' waiting for the next tmrIcon tick.
    ''' </summary>
    Friend Sub ResetErrorOccur()
        _IsErrorOccur = False
        NotifyIconAirBack.Icon = My.Resources.AirBack_Normal
    End Sub

    Friend Sub DispOnLineManual()
        If _userControlSupport IsNot Nothing Then
            _userControlSupport.DispOnLineManual()
        End If
    End Sub

    ''' <summary>
    ''' Has no Nothing check, unlike DispOnLineManual. It must only be called after frmStartup_Load
    ''' has created _userControlSupport.
    ''' </summary>
    Friend Sub MakeFingerPrint()
        _userControlSupport.MakeFingerPrint()
    End Sub

    ''' <summary>
    ''' Like MakeFingerPrint, this requires that Load has already run. Otherwise accessing
    ''' _userControlSupport throws.
    ''' </summary>
    Friend Function GetOneDayPassword() As String
        Return _userControlSupport.GetOneDayPassword()
    End Function

    ''' <summary>
    ''' Returns False before the support control exists. Any exception is rethrown as an
    ''' ApplicationException whose message starts with this method's name.
    ''' </summary>
    Public Function SetFirstWizardInfoToRegistry() As Boolean
        Try
            If _userControlSupport IsNot Nothing Then
                Return _userControlSupport.SetFirstWizardInfoToRegistry()
            End If
            Return False
        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Function

    Public Function SetHKLMValueToRegistry(ByVal para As String) As Boolean
        Try
            If _userControlSupport IsNot Nothing Then
                Return _userControlSupport.SetHKLMValueToRegistry(para)
            End If
            Return False
        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Function

#End Region

#Region "イベント・ハンドラ"
    ''' <summary>
    ''' Raised when another instance creates the signal file. Opening the home form through the menu
    ''' item reuses the same checks, so nothing opens while the first-time wizard is showing. The
    ''' file is then deleted so that the next creation raises the event again. Errors are ignored.
    ''' </summary>
    Private Sub FileSystemWatcherKick_Created(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles FileSystemWatcherKick.Created
        Try
            ToolStripMenuItemOpen.PerformClick()
            IO.File.Delete(e.FullPath)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub frmStartup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim isOut As Boolean = False
            Dim isSettingsRead As Boolean = False
            Dim strUserName As String
            Dim strPassword As String
            Dim strDomain As String
            Dim isUseDef As Boolean
            Dim isModProxy As Boolean

            ' Keeps the startup form out of view. Because it is never shown, CheckDuplicate in a
            ' later instance sees no main window handle for this process and uses the signal file
            ' instead.
            Visible = False

            ' Must run before _debugMode is copied into the support control further down.
            CheckArgments(_debugMode)

            ' Virtual Store クリア
            CommonVB.CommonFunc.DeleteVirtualStoreFiles()

            ' Can end the process with End if another instance with the same name is already
            ' running. In that case nothing after this line runs.
            CheckDuplicate()

            frmSplashAirBackFS.Show()
            ' Keeps the splash screen up for about two seconds (20 × 100 ms), pumping messages so
            ' that it paints.
            For mcou As Integer = 1 To 20
                Application.DoEvents()
                Threading.Thread.Sleep(100)
            Next
            RX77Init(5)
            ' Fills the shared paths, the host, the ports and the log level. The log path must be
            ' known before AccessLog is created on the next line.
            ReadIni(_SetPath, _LogPath, _TmpPath, _HostName, _PortUiToAgent, _PortAgentToUi, _LogLv)
            _AccessLog = New AccessLog.AccessLog(_LogPath)
            Dim regInfo As String = GetRegInfo()
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.FileOnly, Now(), AccessLog.AccessLog.enmMessageLevel.Infomation, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", "FileBackup 3 Server 起動：" & regInfo, "", "", "")

            ' アプリケーションバージョン取得
            Dim Version As String = ""
            Dim VersionState As String = ""
            GetMeVersionWithAgent(Version, VersionState, True)

            Dim objSupportFile As InterfaceSupportFileCollector
            Dim strSettingsDir As String
            Dim strSettingsFile As String
            Dim iQty As userControlSupport.enmQtyLicence
            Dim iStatus As userControlSupport.enmRegistedLicence
            Dim iInfo As userControlSupport.enmRegistedUserInfo
            Dim iLimit As userControlSupport.enmTimeLimit

            objSupportFile = New clsCopySupportFiles()

            ' Same per-program folder under CommonApplicationData that ReadIni and CheckDuplicate
            ' build. The support control's INI file is kept there.
            strSettingsDir = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "RI\" & IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath))
            strSettingsFile = IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath) & ".ini"

            _userControlSupport = New userControlSupport

            strUserName = ""
            strPassword = ""
            strDomain = ""
            isUseDef = False
            isModProxy = False
            ' Loads the saved proxy credentials so that Init can use them. Init can change them
            ' through its ByRef arguments and report the change in isModProxy.
            GetSettingProxy(My.Settings, strUserName, strPassword, strDomain, isUseDef)

            _userControlSupport.actMode = userControlSupport.enmMode.ServiceApplication
            _userControlSupport.ModeAirBack = clsActivation.enmAirBack.FileBackup
            _userControlSupport.kindVersion = userControlSupport.enmVersion.Server
            _userControlSupport.ModeDebug = _debugMode
            _userControlSupport.VersionMain = Version
            _userControlSupport.logDirectory = _LogPath
            _userControlSupport.SetSupportFileCollector = objSupportFile
            _userControlSupport.proxyUser = strUserName
            _userControlSupport.proxyPass = strPassword
            ' Returns the license status, the time-limit state, the license quantity and the
            ' registered-user state through its ByRef arguments. These values decide the
            ' out-of-limit and license-balloon branches below.
            _userControlSupport.Init(IO.Path.Combine(strSettingsDir, strSettingsFile), True, False, True, True, iStatus, iLimit, iQty, iInfo, strUserName, strPassword, strDomain, isUseDef, isModProxy, False)
            ' Saves the proxy settings back only when Init reported that it changed them.
            If isModProxy Then
                SaveSettingProxy(strUserName, strPassword, strDomain, isUseDef, My.Settings)
            End If

            Application.DoEvents()

            isOut = False
            ' An expired limit is recorded here but does not stop start-up. The home form is
            ' opened at the end of Load so the user sees it.
            If iLimit = userControlSupport.enmTimeLimit.OutOfLimit Then
                _userControlSupport.DispOutofLimit()
                isOut = True
            End If
            _RdWrSettingFiles = New ReadWriteSettingFiles.ReadWriteSettingFiles(_SetPath, _LogPath)
            ' Read's result is held in isSettingsRead. False opens the first-time wizard, and True goes
            ' on to the drive checks.
            isSettingsRead = _RdWrSettingFiles.Read(_SetPath, True, _SettingMain, _SettingsSeparate)

            _FromAgent = New FromAgent()
            _ToAgent = New ToAgent()
            ' Starts listening for agent messages on the agent-to-UI port. The _FromAgent event
            ' handlers are live from this point on.
            _FromAgent.StartServer(_HostName, _PortAgentToUi)

            tmrMain.Enabled = True
            ' Starts the endless drive-polling loop. It ends only when FormClosed requests
            ' cancellation.
            BackgroundWorkerForMedia.RunWorkerAsync()
            NotifyIconAirBack.Visible = True

            ' No settings means a fresh install. ActMode is reset, the wizard opens, and the tray
            ' menu stays disabled while it runs, so none of the menu actions can start in that
            ' state.
            If Not isSettingsRead Then
                My.Settings.ActMode = 0
                _frmFirstTime = New frmFirstTime()
                _frmFirstTime.Show()
                ContextMenuStripAirBack.Enabled = False
            Else
                Dim enRet As enmAllDriveStatus
                ' Checks whether the configured destinations can be reached. Part and All both
                ' show the warning box. Only All, meaning none reachable, also greys the icon and
                ' shows an error balloon.
                enRet = CheckActiveDrive()
                Select Case enRet
                    Case enmAllDriveStatus.Part, enmAllDriveStatus.All
                        If enRet = enmAllDriveStatus.All Then
                            NotifyIconAirBack.Icon = My.Resources.AirBack_Gray
                            NotifyIconAirBack.BalloonTipIcon = ToolTipIcon.Error
                            NotifyIconAirBack.BalloonTipText = "バックアップ先設定されている" & vbCrLf &
                                   "全ドライブへの接続ができません。"
                            NotifyIconAirBack.BalloonTipTitle = "LB ファイル バックアップ 3 Server エラー情報"
                            NotifyIconAirBack.ShowBalloonTip(10000)
                        End If
                        MessageBox.Show(Me, "バックアップ先設定されているドライブで" & vbCrLf &
                                        "接続できないものが存在します。",
                                        "FileBackup 注意",
                                        MessageBoxButtons.OK,
                                        MessageBoxIcon.Exclamation)

                End Select
                ' Runs only when ModeAirBack differs from the FileBackup value assigned before
                ' Init. It shows the registration balloon when no license is registered.
                ' BalloonTipClicked recognises that balloon by its text.
                If _userControlSupport.ModeAirBack <> clsActivation.enmAirBack.FileBackup Then
                    If iStatus = userControlSupport.enmRegistedLicence.nothing Then
                        NotifyIconAirBack.Icon = My.Resources.AirBack_Normal
                        NotifyIconAirBack.BalloonTipIcon = ToolTipIcon.Warning
                        Select Case _userControlSupport.kindVersion
                            Case userControlSupport.enmVersion.Server
                                NotifyIconAirBack.BalloonTipText = MSG_SUPPORT1
                            Case Else
                                NotifyIconAirBack.BalloonTipText = MSG_SUPPORT2
                        End Select
                        NotifyIconAirBack.BalloonTipTitle = "LB ファイル バックアップ 3 Server ライセンス情報"
                        NotifyIconAirBack.ShowBalloonTip(30000)
                    End If
                End If
            End If
            If isOut Then
                If _frmHome Is Nothing OrElse _frmHome.IsDisposed Then
                    _frmHome = Nothing
                    _frmHome = New frmHome()
                End If
                _frmHome.Show()
            End If
            ' The icon and information timers start last, after the settings, the agent channel
            ' and the support control all exist, because their ticks use all three.
            tmrIcon.Enabled = True
            tmrInfo.Enabled = True
        Catch ex As Exception
            ' Any failure during start-up is logged and shown, and then End stops the process. The
            ' application never runs half-initialised.
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.FileOnly, Now(), AccessLog.AccessLog.enmMessageLevel.Errs, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
            MessageBox.Show(Me, "起動できません。" & vbCrLf & ex.Message, "FileBackup 警告", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End
        End Try
    End Sub

    ''' <summary>
    ''' Builds a one-line summary of the license key, activation key and install date for the
    ''' start-up log. The expiration date is included only when no activation key could be read. Any
    ''' exception makes the result an empty string.
    ''' </summary>
    Private Function GetRegInfo() As String
        Try
            Dim ret As String = ""
            Dim year As Integer
            Dim month As Integer
            Dim day As Integer
            ' Fourteen-byte buffer (indices 0 to 13) for the activation key. Unused trailing zero
            ' bytes are trimmed after ASCII decoding.
            Dim buf(13) As Byte
            Dim flag As Boolean
            Dim Lkey1 As String = ""
            Dim Lkey2 As String = ""
            Dim Lkey3 As String = ""
            Dim Lkey4 As String = ""

            If GetLicensekey(Lkey1, Lkey2, Lkey3, Lkey4) Then
                ' All four key parts must be non-empty. A partly filled key is left out of the
                ' summary entirely.
                If Lkey1 <> "" And Lkey2 <> "" And Lkey3 <> "" And Lkey4 <> "" Then
                    ret = ret & "ライセンスキー：" & Lkey1 & "-" & Lkey2 & "-" & Lkey3 & "-" & Lkey4 & " "
                End If
            End If

            flag = False
            If GetActivationKeyFromRegistry(buf(0), buf.Length) Then
                ret = ret & "アクティベーションキー：" & System.Text.Encoding.ASCII.GetString(buf).TrimEnd(Chr(0)) & " "
                flag = True
            End If

            If GetInstallDateFromRegistry(year, month, day) Then
                If year <> 0 And month <> 0 And day <> 0 Then
                    ' Dates are zero-padded to four, two and two digits and joined with slashes.
                    ret = ret & "インストール日：" & year.ToString("0000") & "/" & month.ToString("00") & "/" & day.ToString("00") & " "
                End If
            End If

            ' flag records whether an activation key was read. The expiry date is logged only when
            ' none was read.
            If Not flag Then
                If GetExpirationDateFromRegistry(year, month, day) Then
                    If year <> 0 And month <> 0 And day <> 0 Then
                        ret = ret & "失効日：" & year.ToString("0000") & "/" & month.ToString("00") & "/" & day.ToString("00") & " "
                    End If
                End If
            End If
            Return ret
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Reads the License value from a fixed HKLM subkey, read-only, and splits it on hyphens. Any
    ''' parts after the fourth are ignored. On any failure the method returns False and leaves the
    ''' four ByRef arguments unchanged.
    ''' </summary>
    Public Function GetLicensekey(ByRef Lkey1 As String, ByRef Lkey2 As String, ByRef Lkey3 As String, ByRef Lkey4 As String) As Boolean
        Try
            Dim _license As String = ""
            Dim _keys() As String
            Dim _rKey As Microsoft.Win32.RegistryKey = Nothing

            _rKey = _
            Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\RI\RX77C-111", False)
            If _rKey Is Nothing Then
                Return False
            End If
            ' A missing value comes back as the empty-string default, which the checks below treat
            ' as no license.
            _license = CType(_rKey.GetValue("License", ""), String)
            _rKey.Close()

            If _license Is Nothing Then
                Return False
            End If
            If _license = "" Then
                Return False
            End If

            ' For example, "A1-B2-C3-D4" gives four parts and succeeds, but "A1-B2-C3" gives three
            ' and returns False.
            _keys = _license.Split("-"c)
            If _keys.Length < 4 Then
                Return False
            End If
            Lkey1 = _keys(0)
            Lkey2 = _keys(1)
            Lkey3 = _keys(2)
            Lkey4 = _keys(3)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Always removes a leftover batch file under the temp folder. A Windows shutdown closes
    ''' without asking. Any other close reason asks for confirmation, and Cancel keeps the form, and
    ''' so the tray application, running.
    ''' </summary>
    Private Sub frmStartup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            Dim pathTmp As String
            pathTmp = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "UpdateRI\Installrunas.bat")
            If System.IO.File.Exists(pathTmp) Then
                System.IO.File.Delete(pathTmp)
            End If
            If e.CloseReason = CloseReason.WindowsShutDown Then
                _IsShutDown = True
                Exit Try
            End If

            If MessageBox.Show(Me, "LB ファイル バックアップ 3 Server を終了しますか？" & vbCrLf & "(終了してもバックアップは継続します。)", "FileBackup 確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.Cancel Then
                e.Cancel = True
                Exit Try
            End If
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.FileOnly, Now(), AccessLog.AccessLog.enmMessageLevel.Errs, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Hides the tray icon first so that no stale icon remains in the notification area. It then
    ''' stops the timer, asks the worker to cancel and exits. The worker checks for cancellation
    ''' only at the top of each 250 ms cycle.
    ''' </summary>
    Private Sub frmStartup_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            'トレイアイコンを消す
            NotifyIconAirBack.Visible = False
            tmrMain.Enabled = False
            BackgroundWorkerForMedia.CancelAsync()
            BackgroundWorkerForMedia.Dispose()
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.FileOnly, Now(), AccessLog.AccessLog.enmMessageLevel.Infomation, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", "File Backup 3 Server 終了", "", "", "")

            Application.Exit()
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.FileOnly, Now(), AccessLog.AccessLog.enmMessageLevel.Errs, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
        End Try
    End Sub

    ''' <summary>
    ''' The timer is switched off while the tick runs and switched back on in Finally, so an
    ''' exception cannot leave it stopped.
    ''' </summary>
    Private Sub tmrMain_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrMain.Tick
        Try
            tmrMain.Enabled = False
            Select Case _eTimerMode
                Case enmTimerMode.FindMedia
                Case enmTimerMode.ExecuteMedia
                Case Else
            End Select

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.FileOnly, Now(), AccessLog.AccessLog.enmMessageLevel.Errs, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
        Finally
            tmrMain.Enabled = True
        End Try

    End Sub

    ''' <summary>
    ''' flg is Static, so its value lasts across ticks. That is what makes the two error icons
    ''' alternate while _IsErrorOccur is True.
    ''' </summary>
    Private Sub tmrIcon_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrIcon.Tick
        Static flg As Boolean
        Try
            ' Disabling the timer for the length of the tick stops a new tick from starting while
            ' this one runs. This matters because CheckActiveDrive pumps messages with
            ' Application.DoEvents.
            tmrIcon.Enabled = False
            If _IsErrorOccur Then
                Select Case flg
                    Case False
                        NotifyIconAirBack.Icon = My.Resources.AirBack_Error
                    Case True
                        NotifyIconAirBack.Icon = My.Resources.AirBack_Spare
                End Select
                flg = Not flg
            Else
                ' Sets the tooltip and the icon from the STATUS folder. The greyed icon set below
                ' overrides the status icon when no active destination can be reached.
                Select Case GetActStatus()
                    Case enmActStatus.RESTORE
                        NotifyIconAirBack.Text = "LB ファイル バックアップ 3 Server" & vbCrLf & "リストア中"
                        NotifyIconAirBack.Icon = My.Resources.AirBack_Normal
                    Case enmActStatus.BACKUP
                        NotifyIconAirBack.Text = "LB ファイル バックアップ 3 Server" & vbCrLf & "バックアップ中"
                        NotifyIconAirBack.Icon = My.Resources.AirBack_Reverse
                    Case Else
                        NotifyIconAirBack.Text = "LB ファイル バックアップ 3 Server" & vbCrLf & "待機中"
                        NotifyIconAirBack.Icon = My.Resources.AirBack_Normal
                End Select
                Dim nAct As enmAllDriveStatus
                nAct = CheckActiveDrive()
                If nAct = enmAllDriveStatus.All Then
                    NotifyIconAirBack.Icon = My.Resources.AirBack_Gray
                End If
            End If
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.FileOnly, Now(), AccessLog.AccessLog.enmMessageLevel.Errs, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
        Finally
            tmrIcon.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Disables itself and is never re-enabled here, so the information check runs at most once
    ''' each time tmrInfo is enabled. An empty result from MakeInformationFile means there is
    ''' nothing to display. Exceptions are swallowed.
    ''' </summary>
    Private Sub tmrInfo_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrInfo.Tick
        Try
            tmrInfo.Enabled = False
            If _userControlSupport IsNot Nothing Then
                Dim str As String = _userControlSupport.MakeInformationFile
                If str = "" Then
                Else
                    _userControlSupport.DisplayInformation()
                End If
            End If
        Catch ex As Exception
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Closing any balloon clears the error state, which stops the icon blinking on the next
    ''' tmrIcon tick.
    ''' </summary>
    Private Sub NotifyIconAirBack_BalloonTipClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIconAirBack.BalloonTipClosed
        _IsErrorOccur = False
    End Sub

    Private Sub NotifyIconAirBack_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIconAirBack.MouseDoubleClick
        ToolStripMenuItemOpen.PerformClick()
    End Sub

    ''' <summary>
    ''' Acts only when the balloon currently showing carries the license message for this version
    ''' kind. Clicking an error or drive balloon does nothing. Otherwise it makes sure a live
    ''' frmHome exists and opens its support view.
    ''' </summary>
    Private Sub NotifyIconAirBack_BalloonTipClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NotifyIconAirBack.BalloonTipClicked
        Dim Err_Supprot As String = ""
        Select Case _userControlSupport.kindVersion
            Case userControlSupport.enmVersion.Server
                Err_Supprot = MSG_SUPPORT1
            Case Else
                Err_Supprot = MSG_SUPPORT2
        End Select
        If NotifyIconAirBack.BalloonTipText = Err_Supprot Then
            If _frmHome Is Nothing OrElse _frmHome.IsDisposed Then
                _frmHome = Nothing
                _frmHome = New frmHome()
            End If

            _frmHome.Show()
            _frmHome.KickSupportForm()
        End If

    End Sub

    ''' <summary>
    ''' Runs on a worker thread and polls the drive list every 250 ms until cancelled. The first
    ''' successful pass seeds _lstDrivesBak, and later passes compare against it. Drives A and B and
    ''' CD-ROM drives are never included.
    ''' </summary>
    Private Sub BackgroundWorkerForMedia_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerForMedia.DoWork
        Try
            Dim lstInsert() As String
            Dim lstRemove() As String
            Dim bw As System.ComponentModel.BackgroundWorker
            Dim cou As Integer

            bw = CType(sender, System.ComponentModel.BackgroundWorker)
            Do
                If bw.CancellationPending Then
                    e.Cancel = True
                    Exit Try
                End If
                cou = 0
                ' On the first pass only the baseline is built. If no eligible drives exist, the
                ' baseline stays Nothing and this branch runs again on the next cycle.
                If _lstDrivesBak Is Nothing Then
                    For Each drv As DriveInfo In DriveInfo.GetDrives()
                        If drv.Name.StartsWith("A") Or drv.Name.StartsWith("B") Then
                            Continue For
                        End If
                        If drv.DriveType <> DriveType.CDRom Then
                            ' ReDim Preserve grows the array by one slot for each eligible drive,
                            ' so index cou always refers to the drive just added.
                            ReDim Preserve _lstDrivesBak(cou)
                            _lstDrivesBak(cou) = drv.Name & ","
                            If drv.IsReady Then
                                _lstDrivesBak(cou) = _lstDrivesBak(cou) & "1"
                            Else
                                _lstDrivesBak(cou) = _lstDrivesBak(cou) & "0"
                            End If
                            cou += 1
                        End If
                    Next
                Else
                    ' Cleared before each pass so that drives that have vanished do not carry over
                    ' from the previous snapshot.
                    _lstDrivesNow = Nothing
                    cou = 0
                    For Each drv As DriveInfo In DriveInfo.GetDrives()
                        If drv.Name.StartsWith("A") Or drv.Name.StartsWith("B") Then
                            Continue For
                        End If
                        If drv.DriveType <> DriveType.CDRom Then
                            ReDim Preserve _lstDrivesNow(cou)
                            _lstDrivesNow(cou) = drv.Name & ","
                            If drv.IsReady Then
                                _lstDrivesNow(cou) = _lstDrivesNow(cou) & "1"
                            Else
                                _lstDrivesNow(cou) = _lstDrivesNow(cou) & "0"
                            End If
                            cou += 1
                        End If
                    Next
                    lstInsert = Nothing
                    lstRemove = Nothing
                    ' CheckDeffLst sorts both arrays in place before comparing them. The result
                    ' lists stay Nothing when the snapshots match.
                    CheckDeffLst(_lstDrivesBak, _lstDrivesNow, lstInsert, lstRemove)
                    If lstInsert IsNot Nothing Or lstRemove IsNot Nothing Then
                        ' The changed drive list is passed on through _lstChgDrives only while the
                        ' wizard or the home form is open. The baseline below is updated in either
                        ' case, so the same change is not reported twice.
                        If (_frmFirstTime IsNot Nothing AndAlso Not _frmFirstTime.IsDisposed) Or (_frmHome IsNot Nothing AndAlso Not _frmHome.IsDisposed) Then
                            _lstChgDrives = Nothing
                            _lstChgDrives = CType(_lstDrivesNow.Clone, String())
                        End If
                        _lstDrivesBak = CType(_lstDrivesNow.Clone, String())
                    End If
                End If
                Threading.Thread.Sleep(250)
            Loop
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.FileOnly, Now(), AccessLog.AccessLog.enmMessageLevel.Errs, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
        End Try
    End Sub

    Delegate Sub AddDelegateKickTmr()
    ''' <summary>
    ''' Parses an error string of up to three pipe-separated fields: free space in KB, an OS error
    ''' code, and free text. Fields after the third are ignored. The result is shown as an error
    ''' balloon, and _IsErrorOccur starts the icon blinking.
    ''' </summary>
    Private Sub _FromAgent_KickErrorOccur(ByVal ErrorContent As String) Handles _FromAgent.KickErrorOccur
        Try
            _IsErrorOccur = True
            Dim strs() As String = ErrorContent.Split("|"c)
            ' Starts as a single space, so a non-numeric first field still leaves the balloon with
            ' non-empty text.
            Dim outMsg As String = " "
            For mcou As Integer = 0 To strs.Length - 1
                Select Case mcou
                    Case Is = 0
                        If IsNumeric(strs(mcou)) Then
                            ' Scales by 1000, not 1024. For example, "2500000" is not below
                            ' 1000000, so it becomes 2500000 / 1000000 = "2.5 GB". "850" stays
                            ' "850 KB". A negative value means no media is mounted.
                            Select Case CDbl(strs(mcou))
                                Case Is < 0
                                    outMsg = "バックアップメディアが装着されていません。"
                                Case Is < 1000
                                    outMsg = "空容量:" & strs(mcou) & " KB"
                                Case Is < 1000000
                                    outMsg = "空容量:" & (CDbl(strs(mcou)) / 1000).ToString("0.0") & " MB"
                                Case Else
                                    outMsg = "空容量:" & (CDbl(strs(mcou)) / 1000000).ToString("0.0") & " GB"
                            End Select
                        End If
                    Case Is = 1
                        If IsNumeric(strs(mcou)) Then
                            ' Code 0 or below is treated as no OS error. Any positive code is
                            ' translated into text by AccessLog.
                            If CInt(strs(mcou)) > 0 Then
                                outMsg = outMsg & vbCrLf & _AccessLog.GetCodeToMsgFromOS(CInt(strs(mcou)).ToString)
                            End If
                        End If
                    Case Is = 2
                        If strs(mcou).Trim <> "" Then
                            outMsg = outMsg & vbCrLf & strs(mcou).Trim
                        End If
                    Case Else
                End Select
            Next

            NotifyIconAirBack.BalloonTipIcon = ToolTipIcon.Error
            NotifyIconAirBack.BalloonTipText = outMsg
            NotifyIconAirBack.BalloonTipTitle = "LB ファイル バックアップ 3 Server エラー情報"
            NotifyIconAirBack.ShowBalloonTip(5000)

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.FileOnly, Now(), AccessLog.AccessLog.enmMessageLevel.Errs, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
        End Try

    End Sub

    Private Sub _FromAgent_KickReadyRestre() Handles _FromAgent.KickReadyRestre
        Try
            If _frmHome IsNot Nothing Then
                If Not _frmHome.IsDisposed Then
                    _frmHome.SetRstReady(True)
                End If
            End If
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.FileOnly, Now(), AccessLog.AccessLog.enmMessageLevel.Errs, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
        End Try
    End Sub

    ''' <summary>
    ''' The letter code passed with this event is ignored. tmrKick_Tick uses the code stored earlier
    ''' by KickExecuteMedia.
    ''' </summary>
    Private Sub _FromAgent_KickFindMedia(ByVal LetterKindOwner As String) Handles _FromAgent.KickFindMedia
        Try
            Dim Dele As New AddDelegateKickTmr(AddressOf OnTmrKick)
            ' Calls OnTmrKick through Invoke so that tmrKick is enabled on the thread that owns
            ' the form's controls, not on the thread that raised the agent event.
            lstLogMsg.Invoke(Dele)
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.FileOnly, Now(), AccessLog.AccessLog.enmMessageLevel.Errs, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
        End Try
    End Sub

    Private Sub _FromAgent_KickExecuteMedia(ByVal LetterKindOwner As String) Handles _FromAgent.KickExecuteMedia
        Try
            _LetterKindOwner = LetterKindOwner
            _eTimerMode = enmTimerMode.ExecuteMedia

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.FileOnly, Now, AccessLog.AccessLog.enmMessageLevel.Errs, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Keeps only the lowest bit of the numeric reply. For example, "3" becomes 1 and "2" becomes
    ''' 0. A non-numeric reply throws in CInt and is logged.
    ''' </summary>
    Private Sub _ToAgent_AnsStartRST(ByVal StrRet As String) Handles _ToAgent.AnsStartRST
        Try
            Dim nRet As Integer = CInt(StrRet) And 1
            If _frmHome IsNot Nothing Then
                If Not _frmHome.IsDisposed Then
                    _frmHome.SetRstResult(nRet)
                End If
            End If

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.FileOnly, Now, AccessLog.AccessLog.enmMessageLevel.Errs, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
        End Try
    End Sub

    ''' <summary>
    ''' When isOnlyKill is True, kills the first agent process found and returns True, ignoring a
    ''' failed Kill. When it is False, starts the agent only if no process with that name exists.
    ''' Both paths return True unless something outside the inner Try throws.
    ''' </summary>
    Public Function KillAndKickAgent(Optional ByVal isOnlyKill As Boolean = False) As Boolean
        Try

            Dim ps As Process
            Dim ProcessName As String
            Dim pss() As Process

            If isOnlyKill Then

            End If

            ProcessName = "AirBackAgent"
            pss = System.Diagnostics.Process.GetProcessesByName(ProcessName)
            Dim exist As Boolean = False
            For Each ps In pss
                exist = True
                If isOnlyKill = True Then
                    Try
                        ps.Kill()
                    Catch ex As Exception

                    End Try
                    Return True
                Else
                    Exit For
                End If
            Next
            If Not isOnlyKill Then
                If exist = False Then
                    KickAgent()
                End If
            End If
            Return True
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.FileOnly, Now(), AccessLog.AccessLog.enmMessageLevel.Errs, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Starts the agent executable from the same folder as this program. The method then blocks the
    ''' calling thread for one second before returning.
    ''' </summary>
    Private Sub KickAgent()
        Try
            'プロセスへの情報の取得
            Dim strAgentPath As String
            strAgentPath = Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "AirBackAgent.exe")

            'コマンドの実行
            Process.Start(strAgentPath)
            Threading.Thread.Sleep(1000)

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.FileOnly, Now(), AccessLog.AccessLog.enmMessageLevel.Errs, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try

    End Sub

#End Region

#Region "内部関数"
    ''' <summary>
    ''' One handler serves all four tray menu items. Select Case True picks the branch whose sender
    ''' matches. Open and Log do nothing while the first-time wizard is alive.
    ''' </summary>
    Private Sub ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemOpen.Click, ToolStripMenuItemLog.Click, ToolStripMenuItemEnd.Click, ToolStripMenuItemBackupNow.Click
        Try
            Select Case True
                Case sender Is ToolStripMenuItemOpen
                    If _frmFirstTime Is Nothing OrElse _frmFirstTime.IsDisposed Then
                        If _frmHome Is Nothing OrElse _frmHome.IsDisposed Then
                            _frmHome = Nothing
                            _frmHome = New frmHome()
                        End If

                        _frmHome.Show()
                    End If
                Case sender Is ToolStripMenuItemBackupNow
                    If MessageBox.Show(Me, "今すぐバックアップを実行しますか？", "FileBackup 確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.OK Then
                        ' Sends the agent its immediate-backup command. The result is not checked
                        ' here.
                        SendBAO()
                    End If
                Case sender Is ToolStripMenuItemLog
                    If _frmFirstTime IsNot Nothing AndAlso Not _frmFirstTime.IsDisposed Then
                        Exit Try
                    End If
                    If MessageBox.Show(Me, "ログ画面へ切り替えます。", "FileBackup 確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Cancel Then
                        Exit Try
                    End If
                    ' The inner Try swallows any failure while the home form opens. The error
                    ' state and the icon are therefore reset even if the log view could not be
                    ' shown.
                    Try

                        If _frmHome Is Nothing OrElse _frmHome.IsDisposed Then
                            _frmHome = Nothing
                            _frmHome = New frmHome()
                        End If

                        _frmHome.Show()
                        _frmHome.ClickBtnLog()
                    Catch ex As Exception
                    End Try
                    _IsErrorOccur = False
                    NotifyIconAirBack.Icon = My.Resources.AirBack_Normal
                Case sender Is ToolStripMenuItemEnd
                    ' Goes through FormClosing, so the user still has to confirm quitting.
                    Close()
            End Select
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.FileOnly, Now, AccessLog.AccessLog.enmMessageLevel.Errs, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Function SendBAO() As Boolean
        Try
            Return _ToAgent.SendMsgToAgent(ToAgent.enmSendMsg.BAO, _HostName, _PortUiToAgent, "", False)
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.FileOnly, Now, AccessLog.AccessLog.enmMessageLevel.Errs, Name, "SendBAO", 0, 0, 0, "", ex.Message, "", "", "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Ensures the program folder exists and points the signal-file watcher at it. It then looks
    ''' for another process with this process's name. If it finds one, it either writes the signal
    ''' file or passes that process's window handle to ShowWindow, and then ends this process with
    ''' End.
    ''' </summary>
    Private Sub CheckDuplicate()
        Try
            Dim strDir As String
            strDir = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "RI\" & IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath))
            If Not IO.Directory.Exists(AddFolderSlash(strDir)) Then
                IO.Directory.CreateDirectory(AddFolderSlash(strDir))
            End If

            ' The filter is set first: on Mono a running watcher keeps the filter it had when its
            ' path was set, and would then report every file created in the folder.
            FileSystemWatcherKick.Filter = FILE_CMD
            FileSystemWatcherKick.Path = IO.Path.GetFullPath(strDir)

            Dim p As Process = Process.GetCurrentProcess
            Dim procName As String = Process.GetCurrentProcess.ProcessName
            Dim pArr() As Process = Process.GetProcessesByName(procName)

            For Each pp As Process In pArr
                If p.Id <> pp.Id Then

                    ' A running instance keeps its startup form hidden, so it usually has no main
                    ' window handle. In that case an empty signal file is written instead, and the
                    ' other instance's watcher opens its home form.
                    If pp.MainWindowHandle = IntPtr.Zero Then
                        Dim fs As New System.IO.FileStream(IO.Path.Combine(strDir, FILE_CMD), System.IO.FileMode.Create, System.IO.FileAccess.Write, System.IO.FileShare.ReadWrite)
                        Dim sw As IO.StreamWriter = New IO.StreamWriter(fs)
                        sw.Close()
                        sw.Dispose()
                        fs.Close()
                        fs.Dispose()
                    Else
                        ShowWindow(pp.MainWindowHandle, 9)

                    End If
                    ' Pauses before End to give the other instance time to notice the file or
                    ' window change. End stops this process at once, so the loop never reaches a
                    ' second match.
                    Threading.Thread.Sleep(250)
                    End
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Only the first command-line argument is examined, compared case-insensitively with "/debug".
    ''' Any other argument, or none, leaves debug mode off.
    ''' </summary>
    Private Sub CheckArgments(ByRef debugMode As Boolean)
        Try
            Dim CLIs() As String = Environment.GetCommandLineArgs
            Dim cnt As Integer = CLIs.Length

            If cnt = 1 Then
                debugMode = False
                Exit Try
            End If
            If CLIs(1).ToLower = "/debug" Then
                debugMode = True
            Else
                debugMode = False
            End If

        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Counts only destinations whose separate settings contain an OP or Restore act. The others
    ''' are counted in nConNone and skipped.
    ''' </summary>
    Private Function CheckActiveDrive() As enmAllDriveStatus
        Try
            Dim nConBackup As Integer = 0
            Dim nConNone As Integer = 0
            ' Without destination entries there is nothing to check, so the result is None.
            If _SettingMain.tSeparateFile Is Nothing Then
                Return enmAllDriveStatus.None
            End If
            For cou As Integer = 0 To _SettingMain.tSeparateFile.Count - 1
                ' Keeps the UI responsive, because checking a slow or unreachable drive can block.
                Application.DoEvents()
                Dim isInactive As Boolean = True
                For couSetting As Integer = 0 To _SettingsSeparate.Length - 1
                    ' An entry with no matching separate-settings file keeps isInactive True, so
                    ' it is skipped like an entry with no OP or Restore act.
                    If _SettingMain.tSeparateFile(cou).FileName = _SettingsSeparate(couSetting).FileName Then
                        For couAct As Integer = 0 To _SettingsSeparate(couSetting).tSetting.Count - 1
                            If _SettingsSeparate(couSetting).tSetting(couAct).DoAct = enmActMode.OP Or _SettingsSeparate(couSetting).tSetting(couAct).DoAct = enmActMode.Restore Then
                                isInactive = False
                                Exit For
                            End If
                        Next
                        Exit For
                    End If
                Next

                If isInactive Then
                    nConNone += 1
                    Continue For
                End If

                ' A UNC destination counts as reachable when its folder exists. For example,
                ' "\\srv\share" splits into "", "", "srv", "share". Unlike local drives, no
                ' LB\$AFS subfolder is required.
                If _SettingMain.tSeparateFile(cou).BackupToFolder.StartsWith("\\") Then
                    Dim strs() As String = Split(_SettingMain.tSeparateFile(cou).BackupToFolder, "\")
                    If strs IsNot Nothing Then
                        If strs.Length > 2 Then

                        Else
                            Continue For
                        End If
                    Else
                        Continue For
                    End If

                    If Directory.Exists(AddFolderSlash(_SettingMain.tSeparateFile(cou).BackupToFolder)) Then
                        nConBackup += 1
                    End If
                    Continue For

                End If

                ' For a local destination, the root drive must be ready and the LB\$AFS folder
                ' must exist under the destination. Otherwise the entry is simply not counted.
                Dim objDrive As New System.IO.DriveInfo(System.IO.Path.GetPathRoot(_SettingMain.tSeparateFile(cou).BackupToFolder))

                If objDrive Is Nothing Then
                    Continue For
                End If
                If Not objDrive.IsReady Then
                    Continue For
                End If

                If Directory.Exists(AddFolderSlash(Path.Combine(_SettingMain.tSeparateFile(cou).BackupToFolder, "LB\$AFS"))) Then
                    nConBackup += 1
                End If
            Next
            ' The order of the cases matters. For example, 3 entries with 1 inactive and 1
            ' reachable gives 1 against a target of 2, which is Part. When there are no active
            ' entries, the target is 0 and the first case returns None before the 0 case can
            ' return All.
            Select Case nConBackup
                Case _SettingMain.tSeparateFile.Count - nConNone
                    Return enmAllDriveStatus.None
                Case 0
                    Return enmAllDriveStatus.All
                Case Else
                    Return enmAllDriveStatus.Part
            End Select

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.FileOnly, Now(), AccessLog.AccessLog.enmMessageLevel.Errs, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
        End Try
    End Function

    ''' <summary>
    ''' One-shot handler: it disables itself, and OnTmrKick is its only re-arming path. It decodes
    ''' _LetterKindOwner and checks that the code applies to a configured destination. It then
    ''' rewrites the settings, saves them, tells the agent to reload them and rebuilds frmHome.
    ''' </summary>
    Private Sub tmrKick_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrKick.Tick
        Try
            tmrKick.Enabled = False
            Dim stSetting As typSetting
            If _SettingsSeparate IsNot Nothing Then

                ' Needs at least one separate setting with one entry. A DriveLetter of 0 there
                ' ends processing without any change.
                stSetting = _SettingsSeparate(0).tSetting(0)
                If stSetting.DriveLetter = 0 Then
                    Exit Try
                End If
            End If

            ' Codes shorter than four characters are rejected before the Substring calls below,
            ' which would otherwise throw.
            If _LetterKindOwner.Trim = "" OrElse _LetterKindOwner.Length < 4 Then
                Exit Try
            End If

            Dim beforeLetter As String
            Dim kind As String
            Dim proc As String
            Dim afterLetter As String
            ' For example, "E21F" gives beforeLetter "E", kind "2", proc "1" and afterLetter "F".
            ' Only kinds 2 and 3 go further, and the same letter with proc 0 is a no-op.
            beforeLetter = _LetterKindOwner.Substring(0, 1).ToUpper
            kind = _LetterKindOwner.Substring(1, 1)
            proc = _LetterKindOwner.Substring(2, 1)
            afterLetter = _LetterKindOwner.Substring(3, 1).ToUpper
            If kind <> "2" And kind <> "3" Then
                Exit Try
            End If
            If beforeLetter = afterLetter And proc = "0" Then
                Exit Try
            End If

            Dim driveAfter As DriveInfo = Nothing
            Dim driveBefore As DriveInfo = Nothing
            If afterLetter.Trim <> "" Then
                driveAfter = New DriveInfo(afterLetter & ":\")
            End If

            If beforeLetter.Trim <> "" Then
                driveBefore = New DriveInfo(beforeLetter & ":\")
            End If

            ' With different letters, both drives being ready means there is nothing to move yet,
            ' so processing stops. For "E21F" to continue, E must be ready and F must not be.
            If afterLetter.Trim <> beforeLetter.Trim Then
                '削除なのかつ、既に再開している？
                If driveAfter IsNot Nothing AndAlso driveAfter.IsReady = True AndAlso driveBefore IsNot Nothing AndAlso driveBefore.IsReady = True Then
                    Exit Try
                End If
            End If
            '追加なのかつ、まだ再開していない？
            If driveBefore IsNot Nothing AndAlso driveBefore.IsReady = False Then
                Exit Try
            End If

            Dim flg As Boolean
            Dim cou As Integer
            Dim sepa As typSeparateFile
            ' For process codes 0 and 1, at least one destination must lie on the new letter. For
            ' code 2, the check below looks for the old letter instead. The search is a
            ' case-sensitive substring match on "X:\".
            If proc = "0" Or proc = "1" Then
                flg = False
                For cou = 0 To _SettingMain.tSeparateFile.Count - 1
                    sepa = _SettingMain.tSeparateFile(cou)
                    If sepa.BackupToFolder.IndexOf(afterLetter & ":\") >= 0 Then
                        flg = True
                        Exit For
                    End If
                Next
                If flg = False Then
                    Exit Try
                End If
            End If

            If proc = "2" Then
                flg = False
                For cou = 0 To _SettingMain.tSeparateFile.Count - 1
                    sepa = _SettingMain.tSeparateFile(cou)
                    If sepa.BackupToFolder.IndexOf(beforeLetter & ":\") >= 0 Then
                        flg = True
                        Exit For
                    End If
                Next
                If flg = False Then
                    Exit Try
                End If
            End If

            ' A blank new letter falls back to the old one, so the rewrite below never receives an
            ' empty letter.
            If afterLetter.Trim = "" And beforeLetter.Trim <> "" Then
                afterLetter = beforeLetter
            End If

            ' The call passes before as toLetter and after as fromLetter, so stored paths on the after letter
            ' are rewritten to the before letter.
            If ChangeNewDriveSetting(beforeLetter, afterLetter) = False Then
                Exit Try
            End If
            ' The settings are saved before the agent is told to reload them with index "0000".
            ' The reader is recreated afterwards so it starts from the file just written.
            _RdWrSettingFiles.Write(_SetPath, True, _SettingMain, _SettingsSeparate, -1, Nothing)
            SendWRF(0)
            _RdWrSettingFiles = New ReadWriteSettingFiles.ReadWriteSettingFiles(_SetPath, _LogPath)

            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.FileOnly, Now(), AccessLog.AccessLog.enmMessageLevel.Infomation, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", "ドライブレター変更 " & afterLetter & ":\→" & beforeLetter & ":\", "", "", "")

            ' The home form is disposed and recreated so that it shows the rewritten paths. It is
            ' shown again only if it was visible before.
            Dim visHome As Boolean = False
            If _frmHome IsNot Nothing Then
                visHome = _frmHome.Visible
                _frmHome.Dispose()
                _frmHome = Nothing
                _frmHome = New frmHome()
                If visHome Then
                    _frmHome.Show()
                End If
            End If

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.FileOnly, Now(), AccessLog.AccessLog.enmMessageLevel.Errs, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
        End Try
    End Sub

    Public Function SendFIN() As Boolean
        Try
            Return _ToAgent.SendMsgToAgent(ToAgent.enmSendMsg.FIN, _HostName, _PortUiToAgent, "", False)
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.FileOnly, Now(), AccessLog.AccessLog.enmMessageLevel.Errs, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Formats the index to four digits. For example, 7 is sent as "0007".
    ''' </summary>
    Public Function SendWRF(ByVal index As Integer) As Boolean
        Try
            Return _ToAgent.SendMsgToAgent(ToAgent.enmSendMsg.WRF, _HostName, _PortUiToAgent, index.ToString("0000"), False)
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.FileOnly, Now(), AccessLog.AccessLog.enmMessageLevel.Errs, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
            Return False
        End Try
    End Function

    Public Function SendRST() As Boolean
        Try
            Return _ToAgent.SendMsgToAgent(ToAgent.enmSendMsg.RST, _HostName, _PortUiToAgent, "", False)
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.FileOnly, Now(), AccessLog.AccessLog.enmMessageLevel.Errs, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
            Return False
        End Try
    End Function
    Public Function SendRSE() As Boolean
        Try
            Return _ToAgent.SendMsgToAgent(ToAgent.enmSendMsg.RSE, _HostName, _PortUiToAgent, "", False)
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.FileOnly, Now(), AccessLog.AccessLog.enmMessageLevel.Errs, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Ensures the program folder and its STATUS subfolder exist, because GetActStatus reads that
    ''' folder. It seeds the per-program INI from the copy beside the executable and fills every
    ''' ByRef output. Empty entries get defaults, which are written back to the INI. Failures
    ''' creating these folders only raise a warning.
    ''' </summary>
    Private Sub ReadIni(ByRef SetPath As String, ByRef LogPath As String, ByRef TmpPath As String, ByRef HostName As String, ByRef PortUiToAgent As Integer, ByRef PortAgentToUi As Integer, ByRef LogLv As Integer)
        Try
            Dim strPathIniFile As String
            Dim strPathSettings As String

            strPathSettings = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "RI\" & IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath))
            If Not IO.Directory.Exists(AddFolderSlash(strPathSettings)) Then
                IO.Directory.CreateDirectory(AddFolderSlash(strPathSettings))
            End If
            If Not IO.Directory.Exists(AddFolderSlash(IO.Path.Combine(strPathSettings, "STATUS"))) Then
                IO.Directory.CreateDirectory(AddFolderSlash(IO.Path.Combine(strPathSettings, "STATUS")))
            End If

            strPathIniFile = IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath) & ".ini"
            strPathIniFile = IO.Path.Combine(strPathSettings, strPathIniFile)

            Dim pathTmp As String
            pathTmp = IO.Path.ChangeExtension(Application.ExecutablePath, "ini")
            ' Copies only when the INI is missing, so an existing INI with user edits is never
            ' overwritten.
            If Not IO.File.Exists(strPathIniFile) Then
                IO.File.Copy(pathTmp, strPathIniFile, True)
            End If

            SetPath = ReadStringFromIni(strPathIniFile, "Folder", "Set", "")
            LogPath = ReadStringFromIni(strPathIniFile, "Folder", "Log", "")
            TmpPath = ReadStringFromIni(strPathIniFile, "Folder", "Temp", "")
            LogLv = ReadIntegerFromIni(strPathIniFile, "Logging", "Level", -1)
            ' A missing or negative log level becomes 2 and is saved, so the next start reads a
            ' valid value.
            If LogLv < 0 Then
                LogLv = 2
                WriteToIni(strPathIniFile, "Logging", "Level", LogLv.ToString)
            End If

            ' The host and both ports fall back to the defaults in these calls. Those defaults are
            ' not written back to the INI.
            HostName = ReadStringFromIni(strPathIniFile, "TCP/IP", "HostName", "localhost")
            PortUiToAgent = ReadIntegerFromIni(strPathIniFile, "TCP/IP", "PortUiToAgent", 60004)
            PortAgentToUi = ReadIntegerFromIni(strPathIniFile, "TCP/IP", "PortAgentToUi", 60005)

            If SetPath = "" Then
                SetPath = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "RI\" & IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath))
                WriteToIni(strPathIniFile, "Folder", "Set", SetPath)
            End If
            If Not IO.Directory.Exists(AddFolderSlash(SetPath)) Then
                Try
                    IO.Directory.CreateDirectory(AddFolderSlash(SetPath))
                Catch ex As Exception
                    MessageBox.Show(Me, "設定用フォルダを作成することができません。[" & SetPath & "]", "警告", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Try
            End If

            If LogPath = "" Then
                ' The log and temp folders default to "log" and "temp" under the settings folder,
                ' after SetPath has already been defaulted.
                LogPath = IO.Path.Combine(SetPath, "log")
                WriteToIni(strPathIniFile, "Folder", "Log", LogPath)
            End If
            If Not IO.Directory.Exists(AddFolderSlash(LogPath)) Then
                Try
                    IO.Directory.CreateDirectory(AddFolderSlash(LogPath))
                Catch ex As Exception
                    MessageBox.Show(Me, "ログ用フォルダを作成することができません。[" & LogPath & "]", "警告", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Try
            End If

            If TmpPath = "" Then
                TmpPath = IO.Path.Combine(SetPath, "temp")
                WriteToIni(strPathIniFile, "Folder", "Temp", TmpPath)
            End If
            If Not IO.Directory.Exists(AddFolderSlash(TmpPath)) Then
                Try
                    IO.Directory.CreateDirectory(AddFolderSlash(TmpPath))
                Catch ex As Exception
                    MessageBox.Show(Me, "テンポラリ用フォルダを作成することができません。[" & TmpPath & "]", "警告", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Try
            End If

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.FileOnly, Now(), AccessLog.AccessLog.enmMessageLevel.Errs, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Compares two drive snapshots in the "X:\,n" form. lstInsert receives drives that are ready
    ''' now but were missing or not ready before. lstRemove receives drives that were ready before
    ''' but are now missing or not ready. Both lists stay Nothing when the snapshots are identical.
    ''' </summary>
    Private Sub CheckDeffLst(ByVal lstDrivesBak() As String, ByVal lstDrivesNow() As String, ByRef lstInsert() As String, ByRef lstRemove() As String)
        Try
            Dim cou As Integer
            Dim couNewDrives As Integer
            Dim strNewDrives() As String
            Dim strOldDrives() As String
            Dim couOldDrives As Integer
            Dim couDupInserted As Integer

            ' The arrays are sorted in place, which also reorders the caller's snapshots. After
            ' sorting, equal lengths and equal entries at every index mean nothing has changed.
            Array.Sort(Of String)(lstDrivesBak)
            Array.Sort(Of String)(lstDrivesNow)
            If lstDrivesBak.Length = lstDrivesNow.Length Then
                For couDupInserted = 0 To lstDrivesBak.Length - 1
                    If lstDrivesBak(couDupInserted) <> lstDrivesNow(couDupInserted) Then
                        Exit For
                    End If
                Next
                If couDupInserted >= lstDrivesBak.Length Then
                    Exit Try
                End If
            End If

            lstInsert = Nothing
            lstRemove = Nothing
            cou = 0
            For couNewDrives = 0 To lstDrivesNow.Length - 1
                strNewDrives = Split(lstDrivesNow(couNewDrives), ",")
                Dim isSkip As Boolean = False
                For couOldDrives = 0 To lstDrivesBak.Length - 1
                    strOldDrives = Split(lstDrivesBak(couOldDrives), ",")
                    ' For example, with old "E:\,0" and new "E:\,1", the drive is not skipped, so
                    ' it goes into lstInsert. A drive with the same letter and the same state is
                    ' skipped.
                    If strNewDrives(0) = strOldDrives(0) Then
                        If Not (strNewDrives(1) = "1" And strOldDrives(1) = "0") Then
                            isSkip = True
                        End If
                        Exit For
                    End If
                Next
                If isSkip Then
                    Continue For
                End If

                If strNewDrives(1) = "1" Then
                    ReDim Preserve lstInsert(cou)
                    lstInsert(cou) = lstDrivesNow(couNewDrives)
                    cou += 1
                End If
            Next

            ' This loop mirrors the one above in the opposite direction. A drive that was ready
            ' and is now "0", or has disappeared, goes into lstRemove.
            For couOldDrives = 0 To lstDrivesBak.Length - 1
                strOldDrives = Split(lstDrivesBak(couOldDrives), ",")
                Dim isSkip As Boolean = False
                For couNewDrives = 0 To lstDrivesNow.Length - 1
                    strNewDrives = Split(lstDrivesNow(couNewDrives), ",")
                    If strOldDrives(0) = strNewDrives(0) Then
                        If Not (strOldDrives(1) = "1" And strNewDrives(1) = "0") Then
                            isSkip = True
                        End If
                        Exit For
                    End If
                Next
                If isSkip Then
                    Continue For
                End If
                If strOldDrives(1) = "1" Then
                    ReDim Preserve lstRemove(cou)
                    lstRemove(cou) = lstDrivesBak(couOldDrives)
                    cou += 1
                End If
            Next

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.FileOnly, Now(), AccessLog.AccessLog.enmMessageLevel.Errs, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the program's STATUS folder. Any *.restore file means RESTORE, even when *.status
    ''' files are also present. Otherwise any *.status file means BACKUP, and anything else means
    ''' WAIT. Exceptions are rethrown, and tmrIcon_Tick logs them.
    ''' </summary>
    Private Function GetActStatus() As enmActStatus
        Try
            Dim strPathName As String
            Dim strStatusDirectory As String
            Dim folder As IO.DirectoryInfo
            Dim file As IO.FileInfo

            strPathName = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "RI\" & IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath))
            strStatusDirectory = IO.Path.Combine(strPathName, "STATUS")

            folder = New IO.DirectoryInfo(strStatusDirectory)

            If folder.GetFiles.Length = 0 Then
                Return enmActStatus.WAIT
            End If

            For Each file In folder.GetFiles()
                If IO.Path.GetExtension(file.Name.ToLower) = ".restore" Then
                    Return enmActStatus.RESTORE
                End If
            Next
            For Each file In folder.GetFiles()
                If IO.Path.GetExtension(file.Name.ToLower) = ".status" Then
                    Return enmActStatus.BACKUP
                End If
            Next

            Return enmActStatus.WAIT
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.FileOnly, Now(), AccessLog.AccessLog.enmMessageLevel.Errs, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Runs on the UI thread through Invoke from KickFindMedia. It only arms tmrKick, which then
    ''' does the drive-letter work.
    ''' </summary>
    Private Sub OnTmrKick()
        tmrKick.Enabled = True
    End Sub

    ''' <summary>
    ''' Moves every stored destination path from drive fromLetter to drive toLetter. For example, with fromLetter = "E"
    ''' and toLetter = "F", "E:\Backup" becomes "F:\Backup". The work runs in two passes so that no path
    ''' is rewritten until every affected medium has been checked. The loops index
    ''' _SettingMain.tSeparateFile and _SettingsSeparate by the same cou, so the two arrays must
    ''' stay parallel.
    ''' </summary>
    Private Function ChangeNewDriveSetting(ByVal toLetter As String, ByVal fromLetter As String) As Boolean
        Try
            Dim cou As Integer
            Dim sepaFile As typSeparateFile
            Dim strError As String = ""
            Dim lstFolderReject As New List(Of String)


            Dim i As Integer
            Dim rwsfInKick As ReadWriteSettingFiles.ReadWriteSettingFiles
            Dim bakAct As ReadWriteSettingFiles.ReadWriteSettingFiles.typSettingMain
            Dim bakSet() As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateSettings = Nothing

            '移行後のバックアップドライブがAFS 3ファイルを現在の設定と
            '同じならいいよ
            For cou = 0 To _SettingsSeparate.Length - 1
                ' Matches on the upper-cased path, so fromLetter must be an upper-case letter.
                ' tmrKick_Tick upper-cases both letters before calling.
                If _SettingMain.tSeparateFile(cou).BackupToFolder.ToUpper.IndexOf(fromLetter & ":\") >= 0 Then
                    sepaFile = _SettingMain.tSeparateFile(cou).CloneCopy
                    sepaFile.BackupToFolder = sepaFile.BackupToFolder.Replace(fromLetter & ":\", toLetter & ":\")

                    ' If the new drive is not ready or holds no backup folder, there are no old
                    ' backups to check.
                    Dim objDestDrive As New System.IO.DriveInfo(System.IO.Path.GetPathRoot(sepaFile.BackupToFolder))
                    If Not objDestDrive.IsReady Then
                        Continue For
                    End If
                    rwsfInKick = New ReadWriteSettingFiles.ReadWriteSettingFiles(IO.Path.Combine(sepaFile.BackupToFolder, "LB\$AFS"), _LogPath)

                    bakAct = New ReadWriteSettingFiles.ReadWriteSettingFiles.typSettingMain
                    bakSet = Nothing
                    If Not Directory.Exists(AddFolderSlash(Path.Combine(sepaFile.BackupToFolder, "LB\$AFS"))) Then
                        Continue For
                    End If

                    ' Loads the settings stored on the medium into bakAct and bakSet. Only their
                    ' first separate file is compared with the current settings.
                    Call _RdWrSettingFiles.Read(IO.Path.Combine(sepaFile.BackupToFolder, "LB\$AFS"), True, bakAct, bakSet)

                    Dim isDel As Boolean = False
                    For i = 0 To _SettingMain.tSeparateFile.Count - 1
                        If _SettingMain.tSeparateFile(i).FileName = bakAct.tSeparateFile(0).FileName Then
                            For couS = 0 To _SettingsSeparate(i).tSetting.Count - 1
                                For couD = 0 To bakSet(0).tSetting.Count - 1
                                    ' Settings are paired by backup object, ignoring case. A
                                    ' difference in compression, or in encryption, or an encrypted
                                    ' pair whose passphrase fails the challenge, marks the old
                                    ' backup on the medium for deletion.
                                    If _SettingsSeparate(i).tSetting(couS).BackupObject.ToLower = bakSet(0).tSetting(couD).BackupObject.ToLower Then
                                        If _SettingsSeparate(i).tSetting(couS).IsCompress <> bakSet(0).tSetting(couD).IsCompress Then
                                            isDel = True
                                            Exit For
                                        End If
                                        If _SettingsSeparate(i).tSetting(couS).IsEncryption <> bakSet(0).tSetting(couD).IsEncryption Then
                                            isDel = True
                                            Exit For
                                        End If
                                        If _SettingsSeparate(i).tSetting(couS).IsEncryption And bakSet(0).tSetting(couD).IsEncryption Then
                                            Dim strStoredPhrase As String = CommonVB.CommonFunc.DoDecryptPassphrase(_SettingsSeparate(i).tSetting(couS).PassPhrase)
                                            If Not (CommonVB.CommonFunc.ChallengePassphrase(bakSet(0).tSetting(couD).PassPhrase, strStoredPhrase)) Then
                                                isDel = True
                                                Exit For
                                            End If
                                        End If
                                    End If
                                Next
                                If isDel Then
                                    Exit For
                                End If
                            Next
                        End If
                        If isDel Then
                            Exit For
                        End If
                    Next
                    If isDel Then
                        ' Deleting the medium's old backup must succeed. A failure aborts the
                        ' change before any path is rewritten.
                        If DeleteOldBackup(Path.Combine(sepaFile.BackupToFolder, "LB\$AFS"), Nothing, True, True) = False Then
                            Return False
                        End If
                    End If
                End If
            Next 'For cou
            For cou = 0 To _SettingsSeparate.Length - 1
                If _SettingMain.tSeparateFile(cou).BackupToFolder.ToUpper.IndexOf(fromLetter & ":\") >= 0 Then
                    sepaFile = _SettingMain.tSeparateFile(cou).CloneCopy
                    sepaFile.BackupToFolder = sepaFile.BackupToFolder.Replace(fromLetter & ":\", toLetter & ":\")
                    ' The stored path is rewritten even when the new drive is not ready. The check
                    ' below only skips writing settings to the medium.
                    _SettingMain.tSeparateFile(cou) = sepaFile.CloneCopy

                    Dim objDestDrive As New System.IO.DriveInfo(System.IO.Path.GetPathRoot(sepaFile.BackupToFolder))
                    If Not objDestDrive.IsReady Then
                        Continue For
                    End If

                    For i = 0 To _SettingMain.RejectFolderName.Count - 1
                        lstFolderReject.Add(_SettingMain.RejectFolderName(i))
                    Next
                    _SettingMain.RejectFolderName.Clear()
                    For i = 0 To lstFolderReject.Count - 1
                        ' Reject folders are stored lower-cased, with the letter swapped. For
                        ' example, "E:\Data\Tmp" with fromLetter = "E" and toLetter = "F" becomes "f:\data\tmp".
                        _SettingMain.AddRejectFolder(lstFolderReject(i).ToLower.Replace(fromLetter.ToLower & ":\", toLetter.ToLower & ":\"))
                    Next

                    ' Writes this entry's settings to its medium under LB\$AFS. A failure is
                    ' logged with the reader's error text and aborts the remaining entries.
                    If Not _RdWrSettingFiles.WriteMediaSettings(cou, _SettingMain, _SettingsSeparate, "LB\$AFS", Nothing, True, strError) Then
                        _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.FileOnly, Now(), AccessLog.AccessLog.enmMessageLevel.Errs, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", strError, "", "", "")
                        Return False
                    End If
                    ' Copies the restore files into the medium's backup folder, using the path
                    ' that has just been rewritten.
                    Call CopyAirBackRestore(Path.Combine(_SettingMain.tSeparateFile(cou).BackupToFolder, "LB\$AFS"))
                End If
            Next 'For cou
            Return True
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.FileOnly, Now(), AccessLog.AccessLog.enmMessageLevel.Errs, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
            Return False
        End Try
    End Function

    Public Function ReStartService2() As Boolean
        Return _userControlSupport.ReStartService()
    End Function

    Delegate Sub AddDelegateLst(ByVal str As String)
    Private Sub AddLstLogMsg(ByVal StrMsg As String)
        Try
            ' Caps the list at 100 lines by removing the oldest line before a new one is added.
            If lstLogMsg.Items.Count >= 100 Then lstLogMsg.Items.RemoveAt(0)
            lstLogMsg.Items.Add(Now.ToString("yyyy/MM/dd HH:mm:ss") & " " & StrMsg)

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.FileOnly, Now(), AccessLog.AccessLog.enmMessageLevel.Errs, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
        End Try
    End Sub

    Private Sub DspLstLogMsg(ByVal StrLog As String)
        AddLstLogMsg(StrLog)
    End Sub
#End Region

End Class

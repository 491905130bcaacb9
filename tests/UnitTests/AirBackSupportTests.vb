Imports AirBackSupport
Imports Microsoft.Win32

''' <summary>
''' Each test that calls MakeSupport reuses one licence server, which is kept in a shared field. The
''' dialogs a test opens are driven by a ModalDriver, which records the message box texts.
''' </summary>
Public Class AirBackSupportTests

    ''' <summary>
    ''' The same port is used for the listener, for the download url in the INI file and as the
    ''' proxy address in the proxy test.
    ''' </summary>
    Private Const PORT As Integer = 18377
    ''' <summary>
    ''' Shared, so the listener outlives each test instance and is started only once.
    ''' </summary>
    Private Shared _server As Net.HttpListener

    ''' <summary>
    ''' 008 frmHome のサポートパネルと同じ設定で表示・Init したコントロール。INI の [Download] url は代替のライセンスサーバー
    ''' </summary>
    Private Shared Function MakeSupport(ByVal dir As TestFolder, ByVal host As Form) As userControlSupport
        ' The first call starts the server and later calls reuse the running one.
        If _server Is Nothing Then _server = LicenceServer.LicenceServer.Start(PORT)
        Dim ini As String = Path.Combine(dir.Path, "AirBackFS.ini")
        ' The INI holds only the [Download] section, with a url that points at the local server,
        ' so the control's online requests reach it.
        File.WriteAllText(ini, "[Download]" & vbCrLf & "url=" & LicenceServer.LicenceServer.IniUrl(PORT) & vbCrLf)
        Dim uc As New userControlSupport
        uc.actMode = userControlSupport.enmMode.プロダクトキー
        uc.kindVersion = userControlSupport.enmVersion.PRO
        uc.ModeAirBack = clsActivation.enmAirBack.AirBackFolderBase
        uc.withMenuButton = False
        uc.logDirectory = dir.Path
        ' The control is placed on a shown form before Init, matching the summary's home-screen
        ' setup.
        host.Controls.Add(uc)
        host.Show()
        ' Optional arguments are left empty so their defaults apply; the trailing three strings
        ' and three flags are passed explicitly.
        uc.Init(ini, , , , , , , , , "", "", "", False, False, False)
        Return uc
    End Function

    <Fact>
    Public Sub ActivationIsRefusedAndTheLicenceStaysUnregistered()
        Using dir As New TestFolder, host As New Form
            Dim uc As userControlSupport = MakeSupport(dir, host)
            ' 未認証：お客様情報登録とサポートデータは使えず、問い合わせとマニュアルは使える
            Assert.False(ModalDriver.Find(Of Button)(uc, "btnSupport1").Enabled)
            Assert.False(ModalDriver.Find(Of Button)(uc, "btnSupport2").Enabled)
            Assert.True(ModalDriver.Find(Of Button)(uc, "btnSupport3").Enabled)
            Assert.True(ModalDriver.Find(Of Button)(uc, "btnSupport4").Enabled)

            ' Joined, the four segments give "ABCDEFGHJKLMNP", which is the same text later typed
            ' as the activation key.
            Dim keys() As String = {"ABCD", "EFGH", "JKLM", "NP"}
            For i As Integer = 0 To 3
                ' The boxes are named txtKey11 to txtKey14.
                ModalDriver.Find(Of TextBox)(uc, "txtKey1" & (i + 1)).Text = keys(i)
            Next
            ' オフライン：ローカル登録画面でアクティベーションキーを入れると照合で拒否され、キャンセルで閉じる
            Dim step1 As Integer = 0
            ' step1 counts visits to the registration dialog: the first visit submits the key and
            ' the second, after the refusal, cancels. Other forms are ignored, because the driver
            ' itself closes message boxes.
            Using drv As New ModalDriver(Sub(f)
                                             If TypeOf f IsNot dlgLocalEntryReg Then Return
                                             If step1 = 0 Then
                                                 step1 = 1
                                                 ModalDriver.Find(Of TextBox)(f, "txtAKey").Text = "ABCDEFGHJKLMNP"
                                                 ModalDriver.Find(Of Button)(f, "OK_Button").PerformClick()
                                             ElseIf step1 = 1 Then
                                                 step1 = 2
                                                 ModalDriver.Find(Of Button)(f, "Cancel_Button").PerformClick()
                                             End If
                                         End Sub)
                ' The click returns only after the whole modal flow ends, so step1 should already
                ' be 2 here.
                ModalDriver.Find(Of Button)(uc, "btnActivation").PerformClick()
                Assert.Equal(2, step1)
                Assert.Contains("入力されたアクティベーションキーに誤りがあります。", drv.Messages)
            End Using
            Dim eLicence As userControlSupport.enmRegistedLicence
            ' The check itself succeeds (True) while reporting that no licence is registered.
            Assert.True(uc._Activation.CheckOnlyActivation(clsActivation.enmAirBack.ForFS, eLicence, False, Nothing, ""))
            Assert.Equal(userControlSupport.enmRegistedLicence.NO, eLicence)
            ' The null-conditional call gives Nothing whether the registry key or only the value
            ' is missing.
            Assert.Null(Registry.LocalMachine.OpenSubKey("Software\RI\RX77C-111")?.GetValue("ActivationKey"))
            Assert.Equal("", uc.GetOneDayPassword())
        End Using
    End Sub

    <Fact>
    Public Sub TrayStartFindsNoLicenceAndTheTrialEndedWithoutAnInstallDate()
        ' No host form is created, so the control is never shown.
        Using dir As New TestFolder
            Dim ini As String = Path.Combine(dir.Path, "AirBackFS.ini")
            ' The section exists but has no url.
            File.WriteAllText(ini, "[Download]" & vbCrLf)
            ' 008 frmStartup と同じ：隠したコントロールで Init し、試用期限も問い合わせる
            Dim uc As New userControlSupport
            uc.actMode = userControlSupport.enmMode.ServiceApplication
            uc.ModeAirBack = clsActivation.enmAirBack.FileBackup
            uc.kindVersion = userControlSupport.enmVersion.Server
            ' The ByRef outputs are seeded with values opposite to the expected ones, so the
            ' asserts prove that Init overwrote them.
            Dim iStatus As userControlSupport.enmRegistedLicence = userControlSupport.enmRegistedLicence.YES
            Dim iLimit As userControlSupport.enmTimeLimit = userControlSupport.enmTimeLimit.BEFORE
            Dim iQty As userControlSupport.enmQtyLicence, iInfo As userControlSupport.enmRegistedUserInfo
            Dim isModProxy As Boolean = True
            uc.Init(ini, True, False, True, True, iStatus, iLimit, iQty, iInfo, "", "", "", False, isModProxy, False)
            Assert.Equal(userControlSupport.enmRegistedLicence.nothing, iStatus)
            Assert.Equal(userControlSupport.enmTimeLimit.OutOfLimit, iLimit)
            Assert.False(isModProxy)
            Assert.False(uc.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ProxyDialogShowsTheSettingsAndKeepsThemWhenTheCheckFails()
        Using dir As New TestFolder, host As New Form
            Dim uc As userControlSupport = MakeSupport(dir, host)
            ' An empty string marks the first visit; on it, the dialog's fields are captured and
            ' then confirmed.
            Dim shown As String = ""
            Dim user As String = "user1", pass As String = "pw1", addr As String = "127.0.0.1:" & PORT, useIE As Boolean = False
            Using drv As New ModalDriver(Sub(f)
                                             If TypeOf f IsNot dlgProxy Then Return
                                             If shown = "" Then
                                                 ' The captured values are joined in box order,
                                                 ' giving for example "127,0,0,1,18377,user1,pw1".
                                                 shown = String.Join(",", {"txtIP1", "txtIP2", "txtIP3", "txtIP4", "txtPort", "txtUser", "txtPass"}.Select(Function(n) ModalDriver.Find(Of TextBox)(f, n).Text))
                                                 ModalDriver.Find(Of Button)(f, "btnOK").PerformClick()
                                             Else
                                                 ' After the failed check the dialog reappears; this
                                                 ' second visit cancels it.
                                                 ModalDriver.Find(Of Button)(f, "btnCancel").PerformClick()
                                             End If
                                         End Sub)
                Assert.False(uc.SetProxy(host, user, pass, addr, useIE))
                Assert.Contains("プロキシ経由でのインターネット接続ができませんでした。" & vbCrLf & "入力を確認してください。", drv.Messages)
            End Using
            ' The dialog was filled from the values passed in, and after cancelling these values
            ' are unchanged.
            Assert.Equal("127,0,0,1," & PORT & ",user1,pw1", shown)
            Assert.Equal("127.0.0.1:" & PORT, addr)
            Assert.Equal("user1", uc.proxyUser)
        End Using
    End Sub

    <Fact>
    Public Sub InquiryAndManualShowWhereToGoWhenOffline()
        Using dir As New TestFolder, host As New Form
            Dim uc As userControlSupport = MakeSupport(dir, host)
            ' With no handler, only message boxes are closed and recorded.
            Using drv As New ModalDriver
                ModalDriver.Find(Of Button)(uc, "btnSupport3").PerformClick()
                ModalDriver.Find(Of Button)(uc, "btnSupport4").PerformClick()
                ' Each button produces exactly one message, in click order.
                Assert.Equal(2, drv.Messages.Count)
                Assert.Contains("https://www.vendor.example/contact/support_form/", drv.Messages(0))
                Assert.Contains("オフラインマニュアルが存在しません。", drv.Messages(1))
                Assert.Contains("airback_fs_sbs_manual.pdf", drv.Messages(1))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub InformationIsRefusedByTheLicenceServer()
        Using dir As New TestFolder, host As New Form
            Dim uc As userControlSupport = MakeSupport(dir, host)
            ' 008 frmStartup と同じ引数なしの呼び出し。サーバーは答えるが result=NG でお知らせは無い
            Assert.Equal("", uc.MakeInformationFile())
            ' The control writes Support_*.log into the logDirectory set in MakeSupport; the first
            ' match is read.
            Dim log As String = File.ReadAllText(Directory.GetFiles(dir.Path, "Support_*.log")(0))
            Assert.Contains("Response Get", log)
        End Using
    End Sub

    <Fact>
    Public Sub DownloadThroughAProxyThatFailsClosesItsProgressDialog()
        Using dir As New TestFolder
            ' Mono の WindowsFormsSynchronizationContext は、最初にそれを作ったスレッドへ以後の通知を送る。
            ' 進捗画面のスレッドがその最初にならないよう、このスレッドで先に作る (後のテストの画面が通知を受けられるように)
            Dim ctx As New WindowsFormsSynchronizationContext()
            Dim web As New clsWebAPI("", False)
            ' The download method and its fields are non-public, so reflection is used to reach
            ' them.
            Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            ' このマシンの開いていないポートをプロキシにする
            Dim args() As Object = {"http://localhost/x.zip", Path.Combine(dir.Path, "x.zip"), "", "", "localhost:1", False, ""}
            Assert.False(CBool(GetType(clsWebAPI).GetMethod("DownLoadFile2", flags).Invoke(web, args)))
            Assert.NotEqual("", CStr(args(6)))
            ' The progress dialog and its inner form are reached through private fields.
            Dim pd As ProgressDialog = CType(GetType(clsWebAPI).GetField("_pd", flags).GetValue(web), ProgressDialog)
            Dim dlg As Form = CType(GetType(ProgressDialog).GetField("form", flags).GetValue(pd), Form)
            ' The dialog closes asynchronously, so messages are pumped until it is disposed, for
            ' up to 10 seconds.
            ModalDriver.WaitFor(Function() dlg.IsDisposed)
            ' 閉じた後の Dispose (Using の終わりなど) は何もしない
            pd.Dispose()
        End Using
    End Sub
End Class

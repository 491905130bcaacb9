Imports System.Net
Imports System.Net.Sockets
Imports ReadWriteSettingFiles.ReadWriteSettingFiles
Imports AirBackFS
Imports CommunicateAgent
Imports CommonVB
Imports UnitTests.ModalDriver

''' <summary>
''' 008 AirBackFS のトレイ常駐 (frmStartup) を、本物の CommunicateAgent とエージェントの代替品
''' (bin/AirBackAgent.exe、別プロセス) で動かす。設定フォルダは CommonApplicationData\RI\&lt;実行ファイル名&gt;
''' (テストでは xunit の実行ファイル名) で、INI の [Folder] Set はテストの作業フォルダを指す。
''' </summary>
Public Class AirBackFSTests

    ''' <summary>起動した frmStartup とエージェント。終了時に止めて片付ける</summary>
    Private Class Tray
        Implements IDisposable

        ''' <summary>
        ''' WriteSettings and ReadSettings use this folder as the settings location, dst below it is
        ''' the backup destination, and Dispose deletes it.
        ''' </summary>
        Public ReadOnly Dir As New TestFolder
        ''' <summary>
        ''' This is a separate mono process that gets the same INI. Tests read what it prints
        ''' through AgentLines and send it notices by writing command lines to its standard input.
        ''' </summary>
        Public ReadOnly Agent As Process
        ''' <summary>
        ''' The queue is concurrent because OutputDataReceived adds lines on a reader thread while
        ''' the test thread polls them in WaitFor.
        ''' </summary>
        Public ReadOnly AgentLines As New Concurrent.ConcurrentQueue(Of String)
        ''' <summary>
        ''' The driver decides what happens to each form that opens, using the handler given to New,
        ''' and tests check the message texts it has collected in Driver.Messages.
        ''' </summary>
        Public ReadOnly Driver As ModalDriver
        ''' <summary>
        ''' This stays Nothing for a Tray made with isStartProgram False until OpenRestorePanel
        ''' shows the form, and Dispose checks for Nothing.
        ''' </summary>
        Public frm As frmStartup
        ''' <summary>INI の PortUiToAgent, PortAgentToUi, PortAgentToAR</summary>
        Public ReadOnly Ports() As Integer = {FreePort(), FreePort(), FreePort()}
        Public ReadOnly Settings As String
        ''' <summary>
        ''' This is always the path inside the settings folder, even on a first run whose INI is
        ''' written next to the executable; asserts read it, and Dispose searches process command
        ''' lines for it.
        ''' </summary>
        Public ReadOnly Ini As String

        ''' <summary>
        ''' With isWithSettings False, only the INI beside the executable exists, so the program
        ''' starts its first-run wizard. With isStartProgram False, the agent and driver are ready
        ''' but frmStartup is not shown, so a test can lay out files or talk to the agent first.
        ''' </summary>
        Public Sub New(ByVal isWithSettings As Boolean, Optional ByVal isStartProgram As Boolean = True, Optional ByVal handler As Action(Of Form) = Nothing)
            Dim strName As String = Path.GetFileNameWithoutExtension(Application.ExecutablePath)
            Settings = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "RI", strName)
            Directory.CreateDirectory(Settings)
            Dim strIni As String = Path.Combine(Settings, strName & ".ini")
            Ini = strIni
            ' 設定のない初回起動では INI を実行ファイルの隣に置く (プログラムが設定フォルダへ写す)
            If Not isWithSettings Then strIni = Path.ChangeExtension(Application.ExecutablePath, "ini")
            ' HostName and the three ports use the section and key names the agent reads, so the
            ' program and the agent meet on the same ports.
            File.WriteAllText(strIni, "[Folder]" & vbCrLf & "Set=" & Dir.Path & vbCrLf & "[TCP/IP]" & vbCrLf & "HostName=localhost" & vbCrLf &
                              "PortUiToAgent=" & Ports(0) & vbCrLf & "PortAgentToUi=" & Ports(1) & vbCrLf & "PortAgentToAR=" & Ports(2) & vbCrLf)
            If isWithSettings Then WriteSettings()

            ' The agent comes from the folder of the AirBackFS assembly and gets strIni, the INI
            ' actually written. Both paths are quoted in case they contain spaces, and standard
            ' input is redirected so tests can type agent commands.
            Agent = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(Path.GetDirectoryName(GetType(frmStartup).Assembly.Location), "AirBackAgent.exe") & """ """ & strIni & """") With {
                                  .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True})
            ' e.Data is Nothing when the output ends, so only real lines are queued.
            AddHandler Agent.OutputDataReceived, Sub(s, e) If e.Data IsNot Nothing Then AgentLines.Enqueue(e.Data)
            Agent.BeginOutputReadLine()
            ' The agent prints its first line only after its listener has started, so once any
            ' line arrives, PortUiToAgent accepts connections before the program starts.
            WaitFor(Function() AgentLines.Count > 0)

            ' 期限切れの案内など、起動中に開くモーダル画面は閉じる
            Driver = New ModalDriver(If(handler, Sub(f) If f.Modal Then f.Close()))
            If Not isStartProgram Then Exit Sub
            ' This is the default instance; Dispose resets it to Nothing, so each Tray gets a new
            ' frmStartup.
            frm = Global.AirBackFS.My.MyProject.Forms.frmStartup
            frm.Show()
        End Sub

        ''' <summary>バックアップ先ひとつ (管理フォルダ LB\$AFS あり)、バックアップ元ひとつの設定を書く</summary>
        Private Sub WriteSettings()
            Dim main As New typSettingMain
            main.Initialize()
            Dim f As New typSeparateFile
            f.Initialize()
            ' BackupPanelDeletesADestinationAndConfirmMarksItsSettingsForDeletion expects this
            ' exact file name to remain after the destination is deleted.
            f.FileName = "1234abcd_20260101000000.cfg"
            f.BackupToFolder = Path.Combine(Dir.Path, "dst")
            ' After a commit, later tests read the settings copied into this LB\$AFS.
            Directory.CreateDirectory(Path.Combine(f.BackupToFolder, "LB", "$AFS"))
            f.index = 1
            main.AddSeparateFile(f)
            Dim sepa(0) As typSeparateSettings
            sepa(0).Initialize()
            sepa(0).FileName = f.FileName
            Dim s As New typSetting
            s.Initialize()
            s.DoAct = enmActMode.OP
            s.SetBackupObject(Dir.Path)
            ' The log test reads keyLog back and files restore log records under this setting.
            s.keyLog = sepa(0).GetMaxKey(s)
            sepa(0).AddSetting(s)
            ' This writes the main and per-destination settings into the working folder, and the
            ' Assert stops the test at once if writing fails.
            Assert.True(New ReadWriteSettingFiles.ReadWriteSettingFiles(Dir.Path, Dir.Path).Write(Dir.Path, True, main, sepa))
        End Sub

        ''' <summary>
        ''' Binding port 0 lets the system pick an unused port; the listener is then stopped so the
        ''' program and the agent can bind it.
        ''' </summary>
        Private Shared Function FreePort() As Integer
            Dim l As New TcpListener(IPAddress.Loopback, 0)
            l.Start()
            FreePort = CType(l.LocalEndpoint, IPEndPoint).Port
            l.Stop()
        End Function

        ''' <summary>
        ''' Teardown runs in order: it stops the tray's background worker and icon, then the driver,
        ''' then disposes every open form and clears the form references, then ends agent processes,
        ''' and finally deletes the folders and the INI beside the executable.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            If frm IsNot Nothing Then
                frm.BackgroundWorkerForMedia.CancelAsync()
                frm.NotifyIconAirBack.Dispose()
            End If
            Driver.Dispose()
            ' ToList takes a copy first, because disposing a form removes it from OpenForms while
            ' the loop is enumerating.
            For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                f.Dispose()
            Next
            Global.AirBackFS.My.MyProject.Forms.frmStartup = Nothing
            _frmHome = Nothing
            ' Kill throws on a process that has already exited, hence the HasExited check.
            If Not Agent.HasExited Then Agent.Kill()
            ' ウィザードの完了 (ReStartService) が起動し直したエージェントも止める (同じ INI を渡されている)
            For Each strProc As String In Directory.GetDirectories("/proc")
                Try
                    ' The cmdline of each /proc entry is searched for the INI path; entries that
                    ' are not processes, or that vanish, throw and are skipped by the empty Catch.
                    If File.ReadAllText(Path.Combine(strProc, "cmdline")).Contains(Ini) Then Process.GetProcessById(CInt(Path.GetFileName(strProc))).Kill()
                Catch ex As Exception
                End Try
            Next
            Dir.Dispose()
            Directory.Delete(Settings, True)
            ' Only the first-run case writes this file, and File.Delete does nothing when it is
            ' missing.
            File.Delete(Path.ChangeExtension(Application.ExecutablePath, "ini"))
        End Sub
    End Class

    <Fact>
    Public Sub StartWithoutSettingsOpensTheWizardAndLocksTheTrayMenu()
        Using t As New Tray(False)
            Assert.True(IsOpen(Of frmFirstTime)())
            ' The tray menu stays disabled until the wizard is finished; the simple-mode test sees
            ' it enabled after completion.
            Assert.False(t.frm.ContextMenuStripAirBack.Enabled)
            Assert.True(t.frm.NotifyIconAirBack.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub StartWithSettingsOpensTheHomeWindowBackupNowReachesTheAgentAndItsErrorNoticeShowsTheBalloon()
        Using t As New Tray(True)
            ' 試用期限切れ (インストール日なし) なのでホーム画面が開く
            Assert.True(IsOpen(Of frmHome)())
            Assert.False(IsOpen(Of frmFirstTime)())

            ' The click first asks for confirmation, and the agent then logs that it received BAO.
            t.frm.ToolStripMenuItemBackupNow.PerformClick()
            Assert.Contains("今すぐバックアップを実行しますか？", t.Driver.Messages)
            WaitFor(Function() t.AgentLines.Any(Function(l) l.StartsWith("受信: BAO")))

            ' The agent turns this line into a KickErrorOccur notice with parameter -1|0|text and
            ' sends it to PortAgentToUi, and the tray shows that notice in its balloon.
            t.Agent.StandardInput.WriteLine("error -1|0|媒体を確認してください")
            WaitFor(Function() t.frm.NotifyIconAirBack.BalloonTipText.Contains("媒体を確認してください"))
            ' Besides the text from the notice, the balloon carries the program's own message that
            ' no backup medium is attached.
            Assert.Contains("バックアップメディアが装着されていません。", t.frm.NotifyIconAirBack.BalloonTipText)
            Assert.Equal(ToolTipIcon.Error, t.frm.NotifyIconAirBack.BalloonTipIcon)
        End Using
    End Sub

    <Fact>
    Public Sub RestoreRequestIsGrantedAndTheReadyNoticeGoesToTheSendersPort()
        ' Without frmStartup, the test itself plays the UI and the restore tool, using the real
        ' ToAgent and FromAgent classes.
        Using t As New Tray(False, False)
            Dim toAgent As New ToAgent, fromAgent As New FromAgent
            Dim strAns As String = Nothing, isReady As Boolean = False
            AddHandler toAgent.AnsStartRST, Sub(r) strAns = r
            AddHandler fromAgent.KickReadyRestre, Sub() isReady = True
            ' リストアツール (フラグ True) の要求には、その待ち受け (PortAgentToAR) へ準備完了が来る
            fromAgent.StartServer("localhost", t.Ports(2))
            ' Flag True reaches the agent as 1, so the agent answers 1 and then sends
            ' KickReadyRestre to PortAgentToAR, where fromAgent listens.
            Assert.True(toAgent.SendMsgToAgent(ToAgent.enmSendMsg.StartRST, "localhost", t.Ports(0), "", True))
            Assert.Equal("1", strAns)
            WaitFor(Function() isReady)
            Assert.Contains(t.AgentLines, Function(l) l.StartsWith("受信: RST") AndAlso l.EndsWith("フラグ=1"))
            ' 相手が待ち受けていなければ送れない
            Assert.False(toAgent.SendMsgToAgent(ToAgent.enmSendMsg.RSE, "localhost", t.Ports(1), "", False))
        End Using
    End Sub

    <Fact>
    Public Sub ActiveWindowFileWakesTheRunningProgramAndOtherFilesAreLeftAlone()
        Using t As New Tray(True)
            ' Closing the home window that opened at start means its reappearance proves the
            ' wake-up.
            For Each f As frmHome In Application.OpenForms.OfType(Of frmHome).ToList
                f.Close()
            Next
            Assert.False(IsOpen(Of frmHome)())
            ' 二つ目の起動と同じ: 設定フォルダに ActiveWindow.txt を作る
            File.WriteAllText(Path.Combine(t.Settings, "other.txt"), "")
            File.WriteAllText(Path.Combine(t.Settings, "ActiveWindow.txt"), "")
            WaitFor(Function() IsOpen(Of frmHome)() AndAlso Not File.Exists(Path.Combine(t.Settings, "ActiveWindow.txt")))
            Assert.True(File.Exists(Path.Combine(t.Settings, "other.txt")))
        End Using
    End Sub

    ''' <summary>ウィザードの「次へ」を押す</summary>
    Private Shared Sub ClickNext(ByVal wiz As frmFirstTime, Optional ByVal times As Integer = 1)
        For i As Integer = 1 To times
            wiz.btnNext.PerformClick()
            ' DoEvents lets the messages queued by the click, such as the page change, run before
            ' the next click.
            Application.DoEvents()
        Next
    End Sub

    ''' <summary>バックアップ先を選ぶ画面で先を選ぶ (ドライブの行・変更ボタンと同じく画面の Tag に入れ、監視タイマーがフォルダ欄へ写すのを待つ)</summary>
    Private Shared Sub ChooseDestination(ByVal frm As Form, ByVal txtFolder As TextBox, ByVal strPath As String)
        ' At least 700 ms pass before Tag is set, and the wait then lasts until the timer has
        ' copied the path into txtFolder, so a following Next sees the new value.
        Dim dtTick As Date = Now.AddMilliseconds(700)
        WaitFor(Function() Now > dtTick)
        frm.Tag = strPath
        WaitFor(Function() txtFolder.Text = strPath)
    End Sub

    ''' <summary>権限チェック画面ではチェックを実行して次へ進む。ほかのモーダル画面は閉じる</summary>
    Private Shared Sub PassCheck(ByVal f As Form)
        If TypeOf f Is dlgCheckReadWrite Then
            Dim dlg As dlgCheckReadWrite = CType(f, dlgCheckReadWrite)
            dlg.btnCheck.PerformClick()
            dlg.btnNext.PerformClick()
        ElseIf f.Modal Then
            f.Close()
        End If
    End Sub

    ''' <summary>完了後の設定フォルダの設定 (009 で読む)</summary>
    Private Shared Function ReadSettings(ByVal t As Tray, ByRef sepa() As typSeparateSettings) As typSettingMain
        Dim main As New typSettingMain
        ' This reads from the working folder, the same place that WriteSettings and the wizard's
        ' completion write to; sepa is filled through ByRef.
        Assert.True(New ReadWriteSettingFiles.ReadWriteSettingFiles(t.Dir.Path, t.Dir.Path).Read(t.Dir.Path, True, main, sepa))
        Return main
    End Function

    <Fact>
    Public Sub SimpleModeToFinishReplacesTheOldBackupAndWritesTheIniTheSettingsOnBothSidesAndTheRestoreKit()
        Using share As New TestFolder, dst As New TestFolder
            ' This smb.conf has one share named data at share.Path; SMB_CONF_PATH points the
            ' program at it, and the share becomes the first tree node.
            File.WriteAllText(Path.Combine(share.Path, "smb.conf"), "[global]" & vbLf & "[data]" & vbLf & "path = " & share.Path & vbLf)
            Environment.SetEnvironmentVariable("SMB_CONF_PATH", Path.Combine(share.Path, "smb.conf"))
            ' 先には以前のバックアップがある: 完了で消える
            Directory.CreateDirectory(Path.Combine(dst.Path, "LB", "$AFS", "LD"))
            File.WriteAllText(Path.Combine(dst.Path, "LB", "$AFS", "LD", "old.txt"), "")
            ' Finally clears SMB_CONF_PATH so later tests do not see this share.
            Try
                Using t As New Tray(False, True, AddressOf PassCheck)
                    Dim wiz As frmFirstTime = Application.OpenForms.OfType(Of frmFirstTime).First
                    ' Three Next clicks reach the destination page.
                    ClickNext(wiz, 3)
                    ChooseDestination(wiz, wiz.txtFolder, dst.Path)
                    ' かんたん設定: 共有 (すべて選択済み) から要約のページへ
                    ClickNext(wiz)
                    Assert.Equal("共有<data>", wiz.TreeViewSelect.Nodes(0).Text)
                    ' Two more clicks pass the summary and finish, after which the wizard closes.
                    ClickNext(wiz, 2)
                    WaitFor(Function() Not IsOpen(Of frmFirstTime)())
                    Assert.Contains("設定を登録しますか？", t.Driver.Messages)
                    Assert.True(t.frm.ContextMenuStripAirBack.Enabled)

                    ' Finishing writes defaults: logging level 2, no service account, mail level
                    ' 0, and the MD5 of the empty string as the PW value in the registry.
                    Assert.Equal("2", CommonFunc.ReadStringFromIni(t.Ini, "Logging", "Level"))
                    Assert.Equal("0", CommonFunc.ReadStringFromIni(t.Ini, "Service", "UseAccount"))
                    Assert.Equal("0", CommonFunc.ReadStringFromIni(t.Ini, "Mail", "Level"))
                    Assert.Equal(CommonFunc.CalcMD5(""), Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\RI\RX77C-111").GetValue("PW"))
                    Dim sepa() As typSeparateSettings = Nothing
                    Dim main As typSettingMain = ReadSettings(t, sepa)
                    Assert.Equal(dst.Path, main.tSeparateFile(0).BackupToFolder)
                    ' A share is stored as its name in angle brackets, not as its folder path.
                    Assert.Equal("<data>", sepa(0).tSetting(0).BackupObject)
                    Assert.Equal(enmActMode.OP, sepa(0).tSetting(0).DoAct)
                    Dim media As String = Path.Combine(dst.Path, "LB", "$AFS")
                    ' The old LD folder is gone, and the media folder LB\$AFS now holds
                    ' common.cfg, this destination's settings file and the restore tool with
                    ' SettingRestore.dll.
                    Assert.False(Directory.Exists(Path.Combine(media, "LD")))
                    Assert.True(File.Exists(Path.Combine(media, "common.cfg")))
                    Assert.True(File.Exists(Path.Combine(media, sepa(0).FileName)))
                    Assert.True(File.Exists(Path.Combine(media, "FileBackupRestore", "FileBackupRestore.exe")))
                    Assert.True(File.Exists(Path.Combine(media, "FileBackupRestore", "SettingRestore.dll")))
                End Using
            Finally
                Environment.SetEnvironmentVariable("SMB_CONF_PATH", Nothing)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub DetailedModeRefusesBadPagesThenWritesTheEncryptedPassphraseAndTheGenerations()
        Using src As New TestFolder, dst As New TestFolder
            Using t As New Tray(False, True, AddressOf PassCheck)
                Dim wiz As frmFirstTime = Application.OpenForms.OfType(Of frmFirstTime).First
                ' Two clicks reach the mode page, where rdbMode1 picks the detailed mode.
                ClickNext(wiz, 2)
                wiz.rdbMode1.Checked = True
                ClickNext(wiz)
                ' A folder that does not exist is refused with a message, and the wizard stays on
                ' the page, so a valid folder can be chosen next.
                ChooseDestination(wiz, wiz.txtFolder, Path.Combine(dst.Path, "none"))
                ClickNext(wiz)
                Assert.Contains("バックアップ先が存在しません。", t.Driver.Messages)
                ChooseDestination(wiz, wiz.txtFolder, dst.Path)
                ClickNext(wiz)
                ' 参照で選んだフォルダを足すのと同じ
                wiz.txtFolderPath.Text = src.Path
                ' OnClick is protected, so it is called through reflection. It raises Click
                ' directly, whereas Button.PerformClick does nothing unless the button can be
                ' selected.
                GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(wiz.btnAddFolder, {EventArgs.Empty})
                Assert.Equal("ローカルディスク<" & src.Path & ">", wiz.TreeViewSelect.Nodes(0).Text)
                ClickNext(wiz)
                ' The second radio button of each pair turns compression and encryption on, as the
                ' later asserts on IsCompress and IsEncryption confirm.
                wiz.rdbCompression2.Checked = True
                wiz.rdbEncryption2.Checked = True
                ClickNext(wiz)
                Assert.Contains("パスワード入力がありません。", t.Driver.Messages)
                wiz.txtPassphrase.Text = "secret"
                ' This differs from the passphrase only in the case of its last letter, so the
                ' comparison is case-sensitive.
                wiz.txtReEnter.Text = "secreT"
                ClickNext(wiz)
                Assert.Contains("パスワード確認用の入力が一致しません。", t.Driver.Messages)
                wiz.txtReEnter.Text = "secret"
                ClickNext(wiz)
                wiz.numUpDwGeneration.Value = 5
                ClickNext(wiz, 2)
                ' レポートなし: SMTP のページを飛ばして要約へ
                wiz.rdbReport3.Checked = True
                ClickNext(wiz)
                Assert.Equal("保存する (5世代)", wiz.lblDispL5.Text)
                ClickNext(wiz)
                WaitFor(Function() Not IsOpen(Of frmFirstTime)())

                Dim sepa() As typSeparateSettings = Nothing
                ReadSettings(t, sepa)
                Dim s As typSetting = sepa(0).tSetting(0)
                Assert.Equal(src.Path, s.BackupObject)
                Assert.Equal(5, CInt(s.SaveGeneration))
                Assert.True(s.IsCompress)
                Assert.True(s.IsEncryption)
                ' The passphrase is stored encrypted, and DoDecryptPassphrase gives back the typed
                ' text.
                Assert.NotEqual("secret", s.PassPhrase)
                Assert.Equal("secret", CommonFunc.DoDecryptPassphrase(s.PassPhrase))
                ' Choosing no report leaves mail level 0 in the INI.
                Assert.Equal("0", CommonFunc.ReadStringFromIni(t.Ini, "Mail", "Level"))
            End Using
        End Using
    End Sub

    ''' <summary>ホーム画面 (起動で開いたもの) のバックアップ設定を開き、選ばれたタブの SettingBackup を返す</summary>
    Private Shared Function OpenBackupPanel(ByRef home As frmHome) As SettingBackup.SettingBackup
        ' home is ByRef so the caller can press the window's commit and menu buttons.
        home = OpenHome()
        home.btnBackup.PerformClick()
        Return BackupTab(home)
    End Function

    ''' <summary>選ばれたタブの SettingBackup (ツリーを開き終えて、先頭のノードが選ばれたところ)</summary>
    Private Shared Function BackupTab(ByVal home As frmHome) As SettingBackup.SettingBackup
        Dim sb As SettingBackup.SettingBackup = home.TabBackup.SelectedTab.Controls.OfType(Of SettingBackup.SettingBackup).First
        WaitFor(Function() sb.TreeViewBackup.SelectedNode IsNot Nothing)
        Return sb
    End Function

    ''' <summary>バックアップ元のツリーで、ローカルディスクの根からフォルダのノードを開いて選ぶ</summary>
    Private Shared Sub SelectFolder(ByVal sb As SettingBackup.SettingBackup, ByVal strPath As String)
        ' The search starts at the local-disk root node, and First throws if a name is absent,
        ' which fails the test.
        Dim node As TreeNode = sb.TreeViewBackup.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "ローカルディスク</>")
        ' The leading slash gives an empty first part, which Where drops; each level is expanded
        ' before its children are searched.
        For Each strName As String In strPath.Split("/"c).Where(Function(s) s <> "")
            node.Expand()
            node = node.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = strName)
        Next
        sb.TreeViewBackup.SelectedNode = node

    End Sub

    <Fact>
    Public Sub BackupPanelAddsASourceAndConfirmWritesItOnBothSidesAndSendsWrf()
        Using src As New TestFolder
            Using t As New Tray(True, True, AddressOf PassCheck)
                Dim home As frmHome = Nothing
                Dim sb As SettingBackup.SettingBackup = OpenBackupPanel(home)
                SelectFolder(sb, src.Path)
                ' Index 0 of the method list gives DoAct OP, as asserted below; the later tests
                ' use index 1 for the schedule and index 2 for exclusion.
                sb.cmbBackupMethod.SelectedIndex = 0
                home.btnCommit.PerformClick()
                Assert.Contains("この設定でバックアップします。よろしいですか？", t.Driver.Messages)
                ' The commit is confirmed by a question and then reported to the agent as WRF.
                WaitFor(Function() t.AgentLines.Any(Function(l) l.StartsWith("受信: WRF")))

                Dim sepa() As typSeparateSettings = Nothing
                ReadSettings(t, sepa)
                Assert.Contains(sepa(0).tSetting, Function(s) s.BackupObject = src.Path AndAlso s.DoAct = enmActMode.OP)
                ' The new source is added next to the one WriteSettings made, which stays.
                Assert.Contains(sepa(0).tSetting, Function(s) s.BackupObject = t.Dir.Path)
                ' バックアップ先の管理フォルダの設定にも入る
                Dim media As String = Path.Combine(t.Dir.Path, "dst", "LB", "$AFS")
                Dim main As New typSettingMain
                ' The same settings are written into the destination's LB\$AFS, and sepa is reused
                ' for that read.
                Assert.True(New ReadWriteSettingFiles.ReadWriteSettingFiles(media, media).Read(media, True, main, sepa))
                Assert.Contains(sepa(0).tSetting, Function(s) s.BackupObject = src.Path)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub BackupPanelAddsADestinationChosenInDlgSelectNewDriveWithItsOwnSettingsFile()
        Using dst2 As New TestFolder, src As New TestFolder
            ' The new-destination dialog gets dst2 through the same Tag route as the wizard and is
            ' then confirmed; every other form goes to PassCheck.
            Dim handler As Action(Of Form) =
                Sub(f)
                    If TypeOf f Is dlgSelectNewDrive Then
                        ChooseDestination(f, CType(f, dlgSelectNewDrive).txtFolder, dst2.Path)
                        CType(f, dlgSelectNewDrive).btnOK.PerformClick()
                    Else
                        PassCheck(f)
                    End If
                End Sub
            Using t As New Tray(True, True, handler)
                Dim home As frmHome = Nothing
                OpenBackupPanel(home)
                home.btnAddSet.PerformClick()
                ' Adding a destination creates a second tab named after its folder and selects it.
                Assert.Equal(2, home.TabBackup.TabCount)
                Assert.Equal(dst2.Path, home.TabBackup.SelectedTab.Text)
                Dim sb As SettingBackup.SettingBackup = BackupTab(home)
                SelectFolder(sb, src.Path)
                sb.cmbBackupMethod.SelectedIndex = 0
                home.btnCommit.PerformClick()
                WaitFor(Function() t.AgentLines.Any(Function(l) l.StartsWith("受信: WRF")))

                Dim sepa() As typSeparateSettings = Nothing
                Dim main As typSettingMain = ReadSettings(t, sepa)
                ' The new destination follows the existing one in tSeparateFile.
                Assert.Equal({Path.Combine(t.Dir.Path, "dst"), dst2.Path}, main.tSeparateFile.Select(Function(f) f.BackupToFolder))
                ' New settings files are named with eight upper-case hex digits, an underscore and
                ' fourteen digits.
                Assert.Matches("^[0-9A-F]{8}_[0-9]{14}\.cfg$", main.tSeparateFile(1).FileName)
                Assert.Equal(src.Path, sepa(1).tSetting.Single.BackupObject)
                ' The new destination's LB\$AFS gets its settings file, although the test never
                ' created that folder.
                Assert.True(File.Exists(Path.Combine(dst2.Path, "LB", "$AFS", main.tSeparateFile(1).FileName)))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub BackupPanelDeletesADestinationAndConfirmMarksItsSettingsForDeletion()

        Using t As New Tray(True, True, AddressOf PassCheck)
            Dim home As frmHome = Nothing
            OpenBackupPanel(home)
            home.btnDelSet.PerformClick()
            Assert.Equal(0, home.TabBackup.TabCount)
            home.btnCommit.PerformClick()
            WaitFor(Function() t.AgentLines.Any(Function(l) l.StartsWith("受信: WRF")))

            ' 削除したタブの設定は、すべての行を削除 (エージェントが片付ける) として書く
            Dim sepa() As typSeparateSettings = Nothing
            ReadSettings(t, sepa)
            ' The deleted destination's file is still written, under its old name and as the only
            ' file.
            Assert.Equal("1234abcd_20260101000000.cfg", sepa.Single.FileName)
            Assert.All(sepa(0).tSetting, Sub(s) Assert.Equal(enmActMode.DEL, s.DoAct))
        End Using
    End Sub

    <Fact>
    Public Sub BackupPanelSavesTheEncryptionPassphraseAndShowsItOnlyForTheRightSecurityPassword()
        ' The security password sec is stored as its MD5 before start, so the check dialog has
        ' something to compare with.
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\RI\RX77C-111").SetValue("PW", CommonFunc.CalcMD5("sec"))
        Dim strShown As String = Nothing
        Dim handler As Action(Of Form) =
            Sub(f)
                If TypeOf f Is SettingBackup.dlgInputPassPhrase Then
                    Dim dlg As SettingBackup.dlgInputPassPhrase = CType(f, SettingBackup.dlgInputPassPhrase)
                    dlg.txtPassphrese1.Text = "pp"
                    dlg.txtPassphrese2.Text = "pp"
                    dlg.OK_Button.PerformClick()
                ElseIf TypeOf f Is SettingBackup.dlgCheckPassphrase Then
                    Dim dlg As SettingBackup.dlgCheckPassphrase = CType(f, SettingBackup.dlgCheckPassphrase)
                    ' A wrong security password goes in first, then the right one, and strShown
                    ' records the passphrase box after each check, joined by |.
                    dlg.txtSystem.Text = "wrong"
                    dlg.btnCheck.PerformClick()
                    strShown = dlg.txtPassphrase.Text
                    dlg.txtSystem.Text = "sec"
                    dlg.btnCheck.PerformClick()
                    strShown &= "|" & dlg.txtPassphrase.Text
                    dlg.btnOk.PerformClick()
                Else
                    PassCheck(f)
                End If
            End Sub
        Using t As New Tray(True, True, handler)
            ' 暗号化しないで取ったバックアップ
            Dim strOld As String = Path.Combine(t.Dir.Path, "dst", "LB", "$AFS", "LD", "00", "a.txt")
            Directory.CreateDirectory(Path.GetDirectoryName(strOld))
            File.WriteAllText(strOld, "")
            Dim home As frmHome = Nothing
            Dim sb As SettingBackup.SettingBackup = OpenBackupPanel(home)
            SelectFolder(sb, t.Dir.Path)
            sb.rdbEncryption2.Checked = True

            ' With no passphrase saved, btnPassword opens the entry dialog; after the commit, when
            ' one is saved, the same button opens the check dialog instead.
            sb.btnPassword.PerformClick()
            Assert.Equal("設定有", sb.lblPasswd.Text)

            home.btnCommit.PerformClick()
            Assert.Contains("圧縮/暗号化の設定変更があります。" & vbNewLine & "今までのバックアップデータが削除されます。", t.Driver.Messages)
            WaitFor(Function() t.AgentLines.Any(Function(l) l.StartsWith("受信: WRF")))
            Assert.False(Directory.Exists(Path.Combine(t.Dir.Path, "dst", "LB", "$AFS", "LD")))

            Dim sepa() As typSeparateSettings = Nothing
            ReadSettings(t, sepa)
            Assert.True(sepa(0).tSetting(0).IsEncryption)
            Assert.Equal("pp", CommonFunc.DoDecryptPassphrase(sepa(0).tSetting(0).PassPhrase))

            ' 保存済みのパスフレーズは、セキュリティパスワードが合うときだけ見せる
            sb = BackupTab(home)

            SelectFolder(sb, t.Dir.Path)
            sb.btnPassword.PerformClick()
            Assert.Contains("セキュリティパスワードが一致しません。", t.Driver.Messages)
            ' The empty part before the bar shows that a wrong security password reveals nothing,
            ' and pp after it is the saved passphrase.
            Assert.Equal("|pp", strShown)
        End Using
    End Sub

    <Fact>
    Public Sub BackupPanelRefusesAScheduleBackupWithoutTimesThenSavesTheScheduleSetInFrmSchedule()
        Dim handler As Action(Of Form) =
            Sub(f)
                If TypeOf f Is SettingBackup.frmSchedule Then
                    Dim frm As SettingBackup.frmSchedule = CType(f, SettingBackup.frmSchedule)
                    ' 月曜 (列 2) の 7 時 15 分 (二度目は 20 分)
                    frm.DataGridViewWeek.Item(2, 7).Value = If(CStr(frm.DataGridViewWeek.Item(2, 7).Value) = "15", "20", "15")
                    frm.btnCommit.PerformClick()
                Else
                    PassCheck(f)
                End If
            End Sub
        Using t As New Tray(True, True, handler)
            Dim home As frmHome = Nothing
            Dim sb As SettingBackup.SettingBackup = OpenBackupPanel(home)
            SelectFolder(sb, t.Dir.Path)
            sb.cmbBackupMethod.SelectedIndex = 1
            home.btnCommit.PerformClick()
            ' Choosing the schedule method without any times is refused at commit.
            Assert.Contains("スケジュール設定を行ってください。", t.Driver.Messages)
            sb.btnSchedule.PerformClick()
            Assert.Equal("設定有", sb.lblSchdule.Text)
            home.btnCommit.PerformClick()
            WaitFor(Function() t.AgentLines.Any(Function(l) l.StartsWith("受信: WRF")))
            Dim sepa() As typSeparateSettings = Nothing
            ReadSettings(t, sepa)
            ' Index 1 of DayOfWeek holds the Monday times as HH:mm.
            Assert.Equal({"07:15"}, sepa(0).tSetting(0).DayOfWeek(1))

            ' 時刻だけを変えても、ほかの画面へ移る前に破棄するかを尋ねる
            sb = BackupTab(home)
            SelectFolder(sb, t.Dir.Path)
            ' The handler turns 15 into 20 and commits frmSchedule, but the home window is left
            ' uncommitted when the option button is pressed.
            sb.btnSchedule.PerformClick()
            home.btnOption.PerformClick()
            Assert.Contains("設定が完了していません。破棄しますか？", t.Driver.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub BackupPanelExcludesAFolderWithItsOwnSettingAndKeepsTheSourcesOtherExclusions()
        Using t As New Tray(True, True, AddressOf PassCheck)
            Directory.CreateDirectory(Path.Combine(t.Dir.Path, "x"))
            Directory.CreateDirectory(Path.Combine(t.Dir.Path, "a"))
            Dim home As frmHome = Nothing
            Dim sb As SettingBackup.SettingBackup = OpenBackupPanel(home)
            ' x は「バックアップしない」、a は圧縮する自分の設定を持ってから「バックアップしない」
            SelectFolder(sb, Path.Combine(t.Dir.Path, "x"))
            sb.cmbBackupMethod.SelectedIndex = 2
            SelectFolder(sb, Path.Combine(t.Dir.Path, "a"))
            sb.rdbCompression2.Checked = True
            sb.cmbBackupMethod.SelectedIndex = 2
            home.btnCommit.PerformClick()
            WaitFor(Function() t.AgentLines.Any(Function(l) l.StartsWith("受信: WRF")))

            Dim sepa() As typSeparateSettings = Nothing
            ReadSettings(t, sepa)
            ' Both folders end up in the RejectFolder list of the working folder's setting, so
            ' excluding a does not drop x.
            Dim rejects As List(Of String) = sepa(0).tSetting.First(Function(s) s.BackupObject = t.Dir.Path).RejectFolder
            Assert.Contains(rejects, Function(r) r.EndsWith("x"))
            Assert.Contains(rejects, Function(r) r.EndsWith("a"))
        End Using
    End Sub

    Private Shared Function OpenHome() As frmHome
        ' First with Visible skips any hidden frmHome in OpenForms, and it throws when none is
        ' visible.
        Return Application.OpenForms.OfType(Of frmHome).First(Function(f) f.Visible)
    End Function

    <Fact>
    Public Sub OptionPanelsWriteTheIniAndTheNextHomeWindowReadsTheMailSettingsBack()
        Using t As New Tray(True)
            Dim home As frmHome = OpenHome()
            home.btnOption.PerformClick()
            ' Level 3 is set on the logging page, and its OK writes the INI at once and notifies
            ' the agent with WRF.
            home.TrackBarLv.Value = 3
            home.btnPanel5OK.PerformClick()
            Assert.Equal("3", CommonFunc.ReadStringFromIni(t.Ini, "Logging", "Level"))
            WaitFor(Function() t.AgentLines.Any(Function(l) l.StartsWith("受信: WRF")))

            home.btnSetCommon3.PerformClick()
            home.txtServerName.Text = "mail.example"
            home.txtServerPort.Text = "587"
            home.txtAddrSend.Text = "from@example.com"
            home.txtAddrRecv1.Text = "to@example.com"
            home.rdbReport2.Checked = True
            home.cmbSendHH.Text = "07"
            home.cmbSendMM.Text = "30"
            home.btnPanel7OK.PerformClick()
            ' Once the home window is closed, the values checked below can only come from what was
            ' saved.
            home.btnClose.PerformClick()
            Assert.False(IsOpen(Of frmHome)())

            ' トレイの「開く」で開き直した画面は、INI から読む
            t.frm.ToolStripMenuItemOpen.PerformClick()
            home = OpenHome()
            home.btnOption.PerformClick()
            Assert.Equal(3, home.TrackBarLv.Value)
            home.btnSetCommon3.PerformClick()
            Assert.Equal({"mail.example", "587", "from@example.com", "to@example.com", "07", "30"},
                         {home.txtServerName.Text, home.txtServerPort.Text, home.txtAddrSend.Text, home.txtAddrRecv1.Text, home.cmbSendHH.Text, home.cmbSendMM.Text})
            Assert.True(home.rdbReport2.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub SecurityPasswordIsSetThenRefusedWhenTheCurrentOneIsWrongAndANamedAgentAccountNeedsTheLoginTest()
        ' DeleteValue with False does not throw when PW is missing, and readPW opens the key
        ' afresh on each call.
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\RI\RX77C-111").DeleteValue("PW", False)
        Dim readPW As Func(Of Object) = Function() Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\RI\RX77C-111").GetValue("PW")
        Using t As New Tray(True)
            Dim home As frmHome = OpenHome()
            home.btnOption.PerformClick()
            home.btnSetCommon2.PerformClick()
            ' 未設定なら今のパスワードは空
            home.txtNewPassword.Text = "abc"
            home.txtNewPasswordR.Text = "abd"
            home.btnPanel61OK.PerformClick()
            Assert.Contains("新しいパスワードと確認用パスワードが一致しません。", t.Driver.Messages)
            home.txtNewPasswordR.Text = "abc"
            home.btnPanel61OK.PerformClick()
            ' The password is saved as the MD5 of its text.
            Assert.Equal(CommonFunc.CalcMD5("abc"), readPW())

            ' With a wrong current password, the change is refused and the saved hash stays the
            ' same.
            home.txtOldPassword.Text = "abd"
            home.txtNewPassword.Text = "x"
            home.txtNewPasswordR.Text = "x"
            home.btnPanel61OK.PerformClick()
            Assert.Contains("セキュリティパスワードが一致しません。", t.Driver.Messages)
            Assert.Equal(CommonFunc.CalcMD5("abc"), readPW())

            ' A named service account is refused until a login test has been run; the INI written
            ' by Tray has no [Service] section, so UseAccount still reads as empty.
            home.rdbUseAccount2.Checked = True
            home.txtAccountName.Text = "nobody"
            home.btnPanel62OK.PerformClick()
            Assert.Contains("ログインテストを行ってください。", t.Driver.Messages)
            Assert.Equal("", CommonFunc.ReadStringFromIni(t.Ini, "Service", "UseAccount"))
        End Using
    End Sub

    <Fact>
    Public Sub TrayLogItemOpensTheStatusWhoseViewerListsThatDaysRestoreLogNewestFirst()
        Using t As New Tray(True)
            Dim sepa() As typSeparateSettings = Nothing
            ReadSettings(t, sepa)
            Dim strKey As String = sepa(0).tSetting(0).keyLog
            Dim strDst As String = Path.Combine(t.Dir.Path, "dst")
            ' リストアが書くもの: 010 のリストアログと、その日のステータス (先の節に「成功,失敗」)
            Dim strLog As String = Path.Combine(t.Dir.Path, "log")
            Dim al As New AccessLog.AccessLog(strLog)
            For Each strName As String In {"a", "b", "c"}
                ' These are three restore records for files a, b and c: b is an error with code 5,
                ' the others are information, and all are filed under the destination path and the
                ' setting's keyLog.
                al.WriteLog(AccessLog.AccessLog.enmLogKind.RESTORE, Now, If(strName = "b", AccessLog.AccessLog.enmMessageLevel.ERR, AccessLog.AccessLog.enmMessageLevel.INFORMATION),
                            "RestoreOrDelete", "GoRestore", If(strName = "b", 5, 0), 0, 0, strDst, "/src/" & strName, "/rst/" & strName, "1", strKey)
            Next
            ' The status file's section is the destination path and its key is keyLog; its two
            ' values appear in columns 2 and 3 of the first row.
            CommonFunc.WriteToIni(Path.Combine(strLog, "rt_" & Now.ToString("yyyyMMdd") & ".status"), strDst, strKey, "2,1")

            t.frm.ToolStripMenuItemLog.PerformClick()
            Assert.Contains("ログ画面へ切り替えます。", t.Driver.Messages)
            Dim home As frmHome = OpenHome()
            home.btnLogKind2.PerformClick()
            Dim dgv As DataGridView = home.TabControlLogRt.TabPages(0).Controls.OfType(Of UserStatusMonitor).Single.dgvStatusBackup
            Assert.Equal({"2", "1"}, {dgv.Item(2, 0).Value, dgv.Item(3, 0).Value})
            ' 行の「見る」
            GetType(DataGridView).GetMethod("OnCellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(dgv, {New DataGridViewCellEventArgs(4, 0)})
            Dim frm As frmDispLog = Application.OpenForms.OfType(Of frmDispLog).Single
            ' 概要は成功した行だけ
            WaitFor(Function() frm.ListViewLog.Items.Count = 2)
            Assert.Equal({"/src/c", "/src/a"}, frm.ListViewLog.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text))
            frm.chkBoxDetail.Checked = True
            ' The detailed view adds the error record b, placed between the other two by time.
            WaitFor(Function() frm.ListViewLog.Items.Count = 3)
            Assert.Equal("/src/b", frm.ListViewLog.Items(1).SubItems(2).Text)
        End Using
    End Sub

    <Fact>
    Public Sub MailTestSendRefusesAnAddressTheCodeRefusesAndSendsToAGoodOneThroughTheMailer()
        ' この機械の SMTP サーバ: 受けた行を記録して、どの命令にも成功と答える
        Dim smtp As New TcpListener(IPAddress.Loopback, 0)
        smtp.Start()
        Dim lines As New Concurrent.ConcurrentQueue(Of String)
        Dim th As New Threading.Thread(
            Sub()
                Using c As TcpClient = smtp.AcceptTcpClient()
                    Dim r As New StreamReader(c.GetStream())
                    Dim w As New StreamWriter(c.GetStream()) With {.AutoFlush = True, .NewLine = vbCrLf}
                    Dim isData As Boolean = False
                    w.WriteLine("220 test")
                    Do
                        Dim strLine As String = r.ReadLine()
                        If strLine Is Nothing Then Exit Do
                        lines.Enqueue(strLine)
                        If isData Then
                            isData = strLine <> "."
                            If Not isData Then w.WriteLine("250 ok")
                        Else
                            isData = strLine = "DATA"
                            w.WriteLine(If(isData, "354 go", If(strLine = "QUIT", "221 bye", "250 ok")))
                        End If
                    Loop
                End Using
            End Sub)
        ' A background thread keeps an unused AcceptTcpClient from holding the test process open.
        th.IsBackground = True
        th.Start()
        Using t As New Tray(True)
            Dim home As frmHome = OpenHome()
            home.btnOption.PerformClick()
            home.btnSetCommon3.PerformClick()
            home.txtServerName.Text = "localhost"
            home.txtServerPort.Text = CType(smtp.LocalEndpoint, IPEndPoint).Port.ToString
            home.txtAddrSend.Text = "from@example.com"
            ' to@example is refused by the address check before any connection is made, so the
            ' server records no line.
            home.txtAddrRecv1.Text = "to@example"
            home.btnSendTest1.PerformClick()
            Assert.Contains("宛先メールアドレスを正しく入力ください。", t.Driver.Messages)
            Assert.Empty(lines)

            home.txtAddrRecv1.Text = "to@example.com"
            ' A valid address makes the mailer connect to the local server, and the recorded RCPT
            ' TO line shows the recipient was sent.
            home.btnSendTest1.PerformClick()
            Assert.Contains("RCPT TO:<to@example.com>", lines)
            ' 送れたテストのボタンは緑になる
            WaitFor(Function() home.btnSendTest1.BackColor = Drawing.Color.LightGreen)
        End Using
        smtp.Stop()
    End Sub

    ''' <summary>
    ''' バックアップ先に、手で作ったバックアップ (RI\$AFS\LD\&lt;世代&gt;\C&lt;元のパス&gt;) と、その先の設定 (LB\$AFS、009 がメディアへ書くもの) を置き、
    ''' 起動してホーム画面のリストアと削除を開く。strPass はバックアップ元の暗号化のパスフレーズ、strMediaSource はメディアの設定のバックアップ元
    ''' </summary>
    Private Shared Function OpenRestorePanel(ByVal t As Tray, Optional ByVal strPass As String = "", Optional ByVal strMediaSource As String = Nothing) As SettingRestore.SettingRestore
        ' The settings are read back from the working folder, so the copies written below keep
        ' what WriteSettings made.
        Dim sepa() As typSeparateSettings = Nothing
        Dim main As typSettingMain = ReadSettings(t, sepa)
        Dim s As typSetting = sepa(0).tSetting(0)
        ' A passphrase marks the first setting as encrypted and is saved in the working folder
        ' before the media copy is written, so both copies carry it.
        If strPass <> "" Then
            s.IsEncryption = True
            s.PassPhrase = CommonFunc.DoEncryptPassphrase(strPass)
            sepa(0).tSetting(0) = s
            Assert.True(New ReadWriteSettingFiles.ReadWriteSettingFiles(t.Dir.Path, t.Dir.Path).Write(t.Dir.Path, True, main, sepa))
        End If
        ' Changing the source only after the working-folder write puts it in the media copy alone,
        ' so the media's source differs from this PC's.
        If strMediaSource IsNot Nothing Then
            s.SetBackupObject(strMediaSource)
            sepa(0).tSetting(0) = s
        End If
        ' Destination 0's settings go into its LB\$AFS, where the program keeps the media's own
        ' settings.
        Assert.True(New ReadWriteSettingFiles.ReadWriteSettingFiles(t.Dir.Path, t.Dir.Path).WriteMediaSettings(0, main, sepa, "LB\$AFS"))
        ' Generation 00 holds docs with a.txt and sub/b.txt, and generation 01 holds only
        ' old/invoice2020.txt, which the search test looks for.
        Dim strGen As String = Path.Combine(t.Dir.Path, "dst", "RI", "$AFS", "LD")
        Directory.CreateDirectory(Path.Combine(strGen, "00", "C" & t.Dir.Path, "docs", "sub"))
        File.WriteAllText(Path.Combine(strGen, "00", "C" & t.Dir.Path, "docs", "a.txt"), "a")
        File.WriteAllText(Path.Combine(strGen, "00", "C" & t.Dir.Path, "docs", "sub", "b.txt"), "b")
        Directory.CreateDirectory(Path.Combine(strGen, "01", "C" & t.Dir.Path, "old"))
        File.WriteAllText(Path.Combine(strGen, "01", "C" & t.Dir.Path, "old", "invoice2020.txt"), "i")

        ' The Tray was made without starting the program, so the form is shown only now that all
        ' files are in place.
        t.frm = Global.AirBackFS.My.MyProject.Forms.frmStartup
        t.frm.Show()
        WaitFor(Function() IsOpen(Of frmHome)())
        Dim home As frmHome = OpenHome()
        home.btnRestore.PerformClick()
        Dim sr As SettingRestore.SettingRestore = home.TabRestore.TabPages(0).Controls.OfType(Of SettingRestore.SettingRestore).Single
        ' This waits until the restore list shows its single entry before the target folder is
        ' set.
        WaitFor(Function() RestoreList(sr).Items.Count = 1)
        ' The restore target is rst under the working folder, and Find looks the control up by its
        ' name.
        ModalDriver.Find(Of TextBox)(sr, "txtRestoreFolderPath").Text = Path.Combine(t.Dir.Path, "rst")
        Return sr
    End Function

    Private Shared Function RestoreList(ByVal sr As SettingRestore.SettingRestore) As ListView
        Return ModalDriver.Find(Of ListView)(sr, "ListViewRestore")
    End Function

    ''' <summary>一覧の項目にチェックを入れて、ボタン (btnDoRestore、btnDoDelete) を押す</summary>
    Private Shared Sub DoAction(ByVal sr As SettingRestore.SettingRestore, ByVal strItem As String, ByVal strButton As String)
        ' Single throws unless exactly one list item has this text.
        RestoreList(sr).Items.Cast(Of ListViewItem).Single(Function(i) i.Text = strItem).Checked = True
        ModalDriver.Find(Of Button)(sr, strButton).PerformClick()
    End Sub

    <Fact>
    Public Sub RestorePanelRestoresAChosenFolderToAnotherFolderBetweenTheAgentsStartAndEnd()
        Using t As New Tray(True, False)
            Dim sr As SettingRestore.SettingRestore = OpenRestorePanel(t)
            DoAction(sr, "docs", "btnDoRestore")
            Assert.Contains("リストアを実行しますか？", t.Driver.Messages)
            ' docs is restored together with its sub folder into rst.
            Assert.Equal("a", File.ReadAllText(Path.Combine(t.Dir.Path, "rst", "docs", "a.txt")))
            Assert.Equal("b", File.ReadAllText(Path.Combine(t.Dir.Path, "rst", "docs", "sub", "b.txt")))
            ' エージェントへリストアの開始 (応答と準備完了の知らせを待つ) と終了を知らせた
            WaitFor(Function() t.AgentLines.Any(Function(l) l.StartsWith("受信: RSE")))
            ' RSE comes after RST, so once RSE is logged, RST is already in the queue.
            Assert.Contains(t.AgentLines, Function(l) l.StartsWith("受信: RST"))
        End Using
    End Sub

    <Fact>
    Public Sub RestoreToTheOriginalPlaceAsksBeforeOverwritingAnExistingFileAndRestoresTheOthersThere()
        Dim asked As New List(Of String)
        Using t As New Tray(True, False, Sub(f)
                                             ' The dialog is matched by type name; its text is
                                             ' recorded, and it is answered No by setting
                                             ' DialogResult, which closes the modal dialog.
                                             If f.GetType.Name = "dlgOverWrite" Then
                                                 asked.Add(ModalDriver.Find(Of Label)(f, "lblMsg").Text)
                                                 f.DialogResult = DialogResult.No
                                             ElseIf f.Modal Then
                                                 f.Close()
                                             End If
                                         End Sub)
            ' バックアップ元 (t.Dir.Path) に a.txt がまだある
            Directory.CreateDirectory(Path.Combine(t.Dir.Path, "docs"))
            File.WriteAllText(Path.Combine(t.Dir.Path, "docs", "a.txt"), "now")
            Dim sr As SettingRestore.SettingRestore = OpenRestorePanel(t)
            ' rdbRestoreSelect1 restores to the original place, which is the working folder.
            ModalDriver.Find(Of RadioButton)(sr, "rdbRestoreSelect1").Checked = True
            DoAction(sr, "docs", "btnDoRestore")
            ' Only a.txt already exists there, so the question comes exactly once.
            Assert.Equal({"「a.txt」は既に存在します。" & vbCrLf & "上書きしますか？"}, asked)
            ' a.txt keeps its current content after No, while b.txt, which did not exist, is
            ' restored.
            Assert.Equal("now", File.ReadAllText(Path.Combine(t.Dir.Path, "docs", "a.txt")))
            Assert.Equal("b", File.ReadAllText(Path.Combine(t.Dir.Path, "docs", "sub", "b.txt")))
        End Using
    End Sub

    <Fact>
    Public Sub RestorePanelDeletesAChosenFolderFromTheBackup()
        Using t As New Tray(True, False, Sub(f)
                                             If f.GetType.Name = "dlgDeleteReadonly" Then
                                                 ' The dialog is answered Yes by setting
                                                 ' DialogResult, which closes it.
                                                 f.DialogResult = DialogResult.Yes
                                             ElseIf f.Modal Then
                                                 f.Close()
                                             End If
                                         End Sub)
            Dim sr As SettingRestore.SettingRestore = OpenRestorePanel(t)
            DoAction(sr, "docs", "btnDoDelete")
            ' Only docs of generation 00 is deleted, and generation 01 keeps its file.
            Assert.False(Directory.Exists(Path.Combine(t.Dir.Path, "dst", "RI", "$AFS", "LD", "00", "C" & t.Dir.Path, "docs")))
            Assert.True(File.Exists(Path.Combine(t.Dir.Path, "dst", "RI", "$AFS", "LD", "01", "C" & t.Dir.Path, "old", "invoice2020.txt")))
        End Using
    End Sub

    <Fact>
    Public Sub RestoreSearchFindsAFileByKeywordInAnOlderGeneration()
        Dim found As New List(Of String)
        Using t As New Tray(True, False, Sub(f)
                                             If f.GetType.Name = "frmSearch" Then
                                                 ' 日付の欄に数字でないものを貼り付けて離れても、そのまま残る
                                                 Dim txtYear As TextBox = ModalDriver.Find(Of TextBox)(f, "txtYearS")
                                                 txtYear.Text = "ab"
                                                 ' OnLostFocus is protected, so it is invoked by
                                                 ' reflection to act as leaving the box.
                                                 GetType(Control).GetMethod("OnLostFocus", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(txtYear, {EventArgs.Empty})
                                                 found.Add(txtYear.Text)
                                                 ' 二度目の検索: バックアップ先の決まったフォルダ名 ($AFS) はどの世代でも当たらない
                                                 For Each strWord As String In {"invoice", "afs"}
                                                     ModalDriver.Find(Of TextBox)(f, "txtFreeWord").Text = strWord
                                                     ModalDriver.Find(Of Button)(f, "btnDoSearch").PerformClick()
                                                     For Each i As ListViewItem In ModalDriver.Find(Of ListView)(f, "ListViewResult").Items
                                                         ' SubItems(4) holds the generation, so
                                                         ' invoice2020.txt is reported with 01.
                                                         found.Add(i.Text & " " & i.SubItems(4).Text)
                                                     Next
                                                 Next
                                                 f.Close()
                                             ElseIf f.Modal Then
                                                 f.Close()
                                             End If
                                         End Sub)
            Dim sr As SettingRestore.SettingRestore = OpenRestorePanel(t)
            ModalDriver.Find(Of Button)(sr, "btnSearch").PerformClick()
            Assert.Equal({"ab", "invoice2020.txt 01"}, found)
        End Using
    End Sub

    <Fact>
    Public Sub RestoreOfAnEncryptedBackupRefusesAWrongPassphraseAndGoesOnWithTheRightOne()
        ' These are the answers to the passphrase dialog in order; the dialog must open exactly
        ' twice, because Dequeue throws on an empty queue.
        Dim entries As New Queue(Of String)({"wrong", "pw"})
        Using t As New Tray(True, False, Sub(f)
                                             If f.GetType.Name = "dlgInputPassPhrase" Then
                                                 ModalDriver.Find(Of TextBox)(f, "txtPassphrese").Text = entries.Dequeue()
                                                 ModalDriver.Find(Of Button)(f, "OK_Button").PerformClick()
                                             ElseIf f.Modal Then
                                                 f.Close()
                                             End If
                                         End Sub)
            Dim sr As SettingRestore.SettingRestore = OpenRestorePanel(t, "pw")
            DoAction(sr, "docs", "btnDoRestore")
            ' The wrong passphrase is refused with a message, and the dialog is shown again.
            Assert.Contains(t.Driver.Messages, Function(m) m.StartsWith("パスワードが一致しません。"))
            Assert.Empty(entries)
            Assert.Equal("a", File.ReadAllText(Path.Combine(t.Dir.Path, "rst", "docs", "a.txt")))
        End Using
    End Sub

    <Fact>
    Public Sub RestoreMediaCheckRefusesABackupWhoseSourcesAreNotThisPcs()
        Using t As New Tray(True, False)
            ' The media says its source was /elsewhere, while the working folder's settings name
            ' this PC's folder.
            Dim sr As SettingRestore.SettingRestore = OpenRestorePanel(t, "", "/elsewhere")
            DoAction(sr, "docs", "btnDoRestore")
            Assert.Contains(t.Driver.Messages, Function(m) m.StartsWith("このバックアップ先メディアは、他のPCで作成された可能性があります。"))
            ' The restore is refused before anything is written, so rst is never created.
            Assert.False(Directory.Exists(Path.Combine(t.Dir.Path, "rst")))
        End Using
    End Sub

End Class

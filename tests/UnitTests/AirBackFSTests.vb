Imports System.Net
Imports System.Net.Sockets
Imports ReadWriteSettingFiles.ReadWriteSettingFiles
Imports AirBackFS
Imports CommunicateAgent

''' <summary>
''' 008 AirBackFS のトレイ常駐 (frmStartup) を、本物の CommunicateAgent とエージェントの代替品
''' (bin/AirBackAgent.exe、別プロセス) で動かす。設定フォルダは CommonApplicationData\RI\&lt;実行ファイル名&gt;
''' (テストでは xunit の実行ファイル名) で、INI の [Folder] Set はテストの作業フォルダを指す。
''' </summary>
Public Class AirBackFSTests

    ''' <summary>起動した frmStartup とエージェント。終了時に止めて片付ける</summary>
    Private Class Tray
        Implements IDisposable

        Public ReadOnly Dir As New TestFolder
        Public ReadOnly Agent As Process
        Public ReadOnly AgentLines As New Concurrent.ConcurrentQueue(Of String)
        Public ReadOnly Driver As ModalDriver
        Public frm As frmStartup
        ''' <summary>INI の PortUiToAgent, PortAgentToUi, PortAgentToAR</summary>
        Public ReadOnly Ports() As Integer = {FreePort(), FreePort(), FreePort()}
        Public ReadOnly Settings As String

        Public Sub New(ByVal isWithSettings As Boolean, Optional ByVal isStartProgram As Boolean = True)
            Dim strName As String = Path.GetFileNameWithoutExtension(Application.ExecutablePath)
            Settings = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "RI", strName)
            Directory.CreateDirectory(Settings)
            Dim strIni As String = Path.Combine(Settings, strName & ".ini")
            File.WriteAllText(strIni, "[Folder]" & vbCrLf & "Set=" & Dir.Path & vbCrLf & "[TCP/IP]" & vbCrLf & "HostName=localhost" & vbCrLf &
                              "PortUiToAgent=" & Ports(0) & vbCrLf & "PortAgentToUi=" & Ports(1) & vbCrLf & "PortAgentToAR=" & Ports(2) & vbCrLf)
            If isWithSettings Then WriteSettings()

            Agent = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(Path.GetDirectoryName(GetType(frmStartup).Assembly.Location), "AirBackAgent.exe") & """ """ & strIni & """") With {
                                  .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True})
            AddHandler Agent.OutputDataReceived, Sub(s, e) If e.Data IsNot Nothing Then AgentLines.Enqueue(e.Data)
            Agent.BeginOutputReadLine()
            WaitFor(Function() AgentLines.Count > 0)

            ' 期限切れの案内など、起動中に開くモーダル画面は閉じる
            Driver = New ModalDriver(Sub(f) If f.Modal Then f.Close())
            If Not isStartProgram Then Exit Sub
            frm = Global.AirBackFS.My.MyProject.Forms.frmStartup
            frm.Show()
        End Sub

        ''' <summary>バックアップ先ひとつ (管理フォルダ LB\$AFS あり)、バックアップ元ひとつの設定を書く</summary>
        Private Sub WriteSettings()
            Dim main As New typSettingMain
            main.Initialize()
            Dim f As New typSeparateFile
            f.Initialize()
            f.FileName = "1234abcd_20260101000000.cfg"
            f.BackupToFolder = Path.Combine(Dir.Path, "dst")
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
            s.keyLog = sepa(0).GetMaxKey(s)
            sepa(0).AddSetting(s)
            Assert.True(New ReadWriteSettingFiles.ReadWriteSettingFiles(Dir.Path, Dir.Path).Write(Dir.Path, True, main, sepa))
        End Sub

        Private Shared Function FreePort() As Integer
            Dim l As New TcpListener(IPAddress.Loopback, 0)
            l.Start()
            FreePort = CType(l.LocalEndpoint, IPEndPoint).Port
            l.Stop()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            If frm IsNot Nothing Then
                frm.BackgroundWorkerForMedia.CancelAsync()
                frm.NotifyIconAirBack.Dispose()
            End If
            Driver.Dispose()
            For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                f.Dispose()
            Next
            Global.AirBackFS.My.MyProject.Forms.frmStartup = Nothing
            _frmHome = Nothing
            If Not Agent.HasExited Then Agent.Kill()
            Dir.Dispose()
            Directory.Delete(Settings, True)
        End Sub
    End Class

    ''' <summary>条件が満たされるまで画面のメッセージを処理しながら待つ (10 秒まで)</summary>
    Private Shared Sub WaitFor(ByVal cond As Func(Of Boolean))
        Dim limit As Date = Now.AddSeconds(10)
        Do Until cond() OrElse Now > limit
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
        Assert.True(cond())
    End Sub

    Private Shared Function IsOpen(Of T As Form)() As Boolean
        Return Application.OpenForms.OfType(Of T).Any(Function(f) f.Visible)
    End Function

    <Fact>
    Public Sub StartWithoutSettingsOpensTheWizardAndLocksTheTrayMenu()
        Using t As New Tray(False)
            Assert.True(IsOpen(Of frmFirstTime)())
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

            t.frm.ToolStripMenuItemBackupNow.PerformClick()
            Assert.Contains("今すぐバックアップを実行しますか？", t.Driver.Messages)
            WaitFor(Function() t.AgentLines.Any(Function(l) l.StartsWith("受信: BAO")))

            t.Agent.StandardInput.WriteLine("error -1|0|媒体を確認してください")
            WaitFor(Function() t.frm.NotifyIconAirBack.BalloonTipText.Contains("媒体を確認してください"))
            Assert.Contains("バックアップメディアが装着されていません。", t.frm.NotifyIconAirBack.BalloonTipText)
            Assert.Equal(ToolTipIcon.Error, t.frm.NotifyIconAirBack.BalloonTipIcon)
        End Using
    End Sub

    <Fact>
    Public Sub RestoreRequestIsGrantedAndTheReadyNoticeGoesToTheSendersPort()
        Using t As New Tray(False, False)
            Dim toAgent As New ToAgent, fromAgent As New FromAgent
            Dim strAns As String = Nothing, isReady As Boolean = False
            AddHandler toAgent.AnsStartRST, Sub(r) strAns = r
            AddHandler fromAgent.KickReadyRestre, Sub() isReady = True
            ' リストアツール (フラグ True) の要求には、その待ち受け (PortAgentToAR) へ準備完了が来る
            fromAgent.StartServer("localhost", t.Ports(2))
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

End Class

' Acts as a hidden launcher for the restore window and the link between that window and a separate
' agent process. At load it works out the settings folder, creates the log folder, and writes a
' start entry to the log. It then reads host and port values from an ini file, starts a listener
' for agent messages and opens the restore form. Agent events are passed on to that form. SendRST
' and SendRSE send start and end requests to the agent.
Imports System.Windows.Forms.MessageBox
Imports System.Diagnostics
Imports CommonVB.CommonFunc
Imports CommunicateAgent.ToAgent
Imports CommunicateAgent.FromAgent
Imports System.io
Imports CommunicateAgent

Public Class frmStartup

    Private WithEvents _FromAgent As CommunicateAgent.FromAgent
    Private WithEvents _ToAgent As CommunicateAgent.ToAgent

    Private Sub _ToAgent_AnsStartRST(ByVal StrRet As String) Handles _ToAgent.AnsStartRST
        Try
            ' Implicit String-to-Integer conversion; non-numeric text throws and the empty Catch
            ' drops the reply.
            Dim intResult As Integer = StrRet
            ' Only the lowest bit is passed on, so "3" gives 1 and "2" gives 0.
            intResult = intResult And 1
            _frmAirBackRestore.SetRstResult(intResult)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Marks the restore form ready; the empty Catch hides a failure if the form does not exist
    ''' yet.
    ''' </summary>
    Private Sub _FromAgent_KickReadyRestre() Handles _FromAgent.KickReadyRestre
        Try
            _frmAirBackRestore.SetRstReady(True)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmStartup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Visible = False
            RX77Init(5)

            Dim ArgArray As String() = Environment.GetCommandLineArgs
            ' Index 0 is the executable, so "app.exe 1 D:\Set" uses D:\Set directly and skips the
            ' folder check.
            If 2 < ArgArray.Length AndAlso ArgArray(1) = "1" Then
                _SetPath = ArgArray(2)
            Else
                Dim strInsFold As String = Application.ExecutablePath
                strInsFold = Path.GetDirectoryName(strInsFold)
                ' Three GetDirectoryName calls walk up from the executable, so X:\LB\a\b\app.exe
                ' ends at X:\LB.
                strInsFold = Path.GetDirectoryName(strInsFold)
                strInsFold = Path.GetDirectoryName(strInsFold)
                ' The folder name is compared case-insensitively, and End stops the process.
                If "LB".ToLower <> Path.GetFileName(strInsFold).ToLower Then
                    MessageBox.Show(Me, "バックアップフォルダが存在しないので、起動できません。", "FileBackup 警告", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End
                End If

                _SetPath = Path.Combine(strInsFold, "$AFS")
            End If

            Dim strSetFile As String = Path.Combine(_SetPath, "AirBackFS.ini")
            _LogPath = Path.Combine(_SetPath, "log")

            'フォルダがなければ生成する
            If (False = Directory.Exists(AddFolderSlash(_LogPath))) Then
                Directory.CreateDirectory(AddFolderSlash(_LogPath))
            End If

            _AccessLog = New AccessLog.AccessLog(_LogPath)
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Start, Now, _
                                AccessLog.AccessLog.enmMessageLevel.Info, Me.Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, _
                                0, 0, 0, _
                                "", "FileBackupリストア起動", "", "", "")

            ' Without the ini, host and ports keep their current values; the defaults here apply
            ' only to missing keys.
            If (True = File.Exists(strSetFile)) Then
                _HostName = ReadStringFromIni(strSetFile, "TCP/IP", "HostName", "localhost")
                _PortUiToAgent = ReadIntegerFromIni(strSetFile, "TCP/IP", "PortUiToAgent", 60004)
                _PortAgentToUi = ReadIntegerFromIni(strSetFile, "TCP/IP", "PortAgentToUi", 60005)
                _PortAgentToAR = ReadIntegerFromIni(strSetFile, "TCP/IP", "PortAgentToAR", 60006)
            End If

            _FromAgent = New CommunicateAgent.FromAgent
            _ToAgent = New CommunicateAgent.ToAgent()

            ' Listening starts before the restore form is created.
            _FromAgent.StartServer(_HostName, _PortAgentToAR)

            '(設定フォルダを作成する)
            ' A failure ends up in the Catch below, which shows the message and exits.
            If Not CreateSettingFolder() Then Throw New DirectoryNotFoundException("操作に必要なディレクトリが生成できませんでした。")

            _frmAirBackRestore = New frmAirBackRestore()
            _frmAirBackRestore.Show()

        Catch ex As Exception
            ' Any startup failure, including one from CreateSettingFolder, shows the message and
            ' ends the process.
            MessageBox.Show(Me, "FileBackupリストア起動できません。" + vbCrLf + ex.Message, "FileBackup 警告", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End Try
    End Sub

    Public Function SendRST() As Boolean
        Try
            ' No message is sent unless an agent process is found.
            If False = IsAgentRunning() Then
                Return False
            End If
            Return _ToAgent.SendMsgToAgent(CommunicateAgent.ToAgent.enmSendMsg.StartRST, _HostName, _PortUiToAgent, "", True)
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function SendRSE() As Boolean
        Try
            ' Unlike SendRST, no process check is made before sending.
            Return _ToAgent.SendMsgToAgent(CommunicateAgent.ToAgent.enmSendMsg.EndRST, _HostName, _PortUiToAgent, "", True)
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function IsAgentRunning() As Boolean
        Try
            ' The result is True as soon as one process with this name exists. Any exception gives
            ' False.
            Dim procs = Process.GetProcessesByName("AirBackAgent")
            Dim bolResult As Boolean = False
            For Each proc As Process In procs
                bolResult = True
                Exit For
            Next
            Return bolResult
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class

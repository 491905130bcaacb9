' 代替品: バックアップ エージェント（Windows サービス AirBackAgent）の代わり。バックアップは行わない。
' INI の [TCP/IP] PortUiToAgent で UI (CommunicateAgent.ToAgent) からの通知を待ち受け、受けた通知を
' パラメータとともに標準出力へ書く。RST には受付 (1) と答え、続けてリストア準備完了を UI へ送る
' （フラグ 1 ならリストアツールの PortAgentToAR、0 なら PortAgentToUi）。
' 標準入力の一行で UI へ通知を送る: 「error 空容量KB|コード|内容」「ready」「media 4文字」
' （先頭に「ar 」を付けるとリストアツールの PortAgentToAR へ送る）。
' 起動: mono bin/AirBackAgent.exe [INI ファイル]（既定は AirBackFS の INI）
Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports CommonVB.CommonFunc
Imports CommunicateAgent

Public Module AirBackAgent

    Private _HostName As String
    Private _PortAgentToUi As Integer
    Private _PortAgentToAR As Integer

    Sub Main(ByVal args() As String)
        Dim strIni As String = If(args.Length > 0, args(0), Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "RI\AirBackFS\AirBackFS.ini"))
        _HostName = ReadStringFromIni(strIni, "TCP/IP", "HostName", "localhost")
        Dim intPortUiToAgent As Integer = ReadIntegerFromIni(strIni, "TCP/IP", "PortUiToAgent", 60004)
        _PortAgentToUi = ReadIntegerFromIni(strIni, "TCP/IP", "PortAgentToUi", 60005)
        _PortAgentToAR = ReadIntegerFromIni(strIni, "TCP/IP", "PortAgentToAR", 60006)

        Dim listener As New TcpListener(Net.IPAddress.Loopback, intPortUiToAgent)
        listener.Start()
        Console.WriteLine("AirBackAgent 待ち受け: " & intPortUiToAgent & " (UI " & _PortAgentToUi & ", リストアツール " & _PortAgentToAR & ")")
        Dim th As New Threading.Thread(AddressOf ReadCommands)
        th.IsBackground = True
        th.Start()
        Do
            Try
            Using client As TcpClient = listener.AcceptTcpClient()
                Dim stream As NetworkStream = client.GetStream()
                Dim strs() As String = (New StreamReader(stream, Encoding.UTF8).ReadLine() & vbTab & vbTab).Split(ControlChars.Tab)
                Dim eMsg As ToAgent.enmSendMsg = CType([Enum].Parse(GetType(ToAgent.enmSendMsg), strs(0)), ToAgent.enmSendMsg)
                Console.WriteLine("受信: " & eMsg.ToString() & " パラメータ=" & strs(1) & " フラグ=" & strs(2))
                Dim strAns As String = If(eMsg = ToAgent.enmSendMsg.RST, "1", "OK")
                Dim bytAns() As Byte = Encoding.UTF8.GetBytes(strAns & vbCrLf)
                stream.Write(bytAns, 0, bytAns.Length)
                If eMsg = ToAgent.enmSendMsg.RST Then
                    Send(If(strs(2) = "1", _PortAgentToAR, _PortAgentToUi), "KickReadyRestre", "")
                End If
            End Using
            Catch ex As Exception
                Console.WriteLine("受信できません: " & ex.Message)
            End Try
        Loop
    End Sub

    ''' <summary>標準入力のコマンドで UI へ通知を送る</summary>
    Private Sub ReadCommands()
        Do
            Dim strLine As String = Console.ReadLine()
            If strLine Is Nothing Then Exit Sub
            Dim intPort As Integer = _PortAgentToUi
            If strLine.StartsWith("ar ") Then
                intPort = _PortAgentToAR
                strLine = strLine.Substring(3)
            End If
            Dim strCmd As String = strLine.Split(" "c)(0)
            Dim strParam As String = strLine.Substring(strCmd.Length).Trim()
            Select Case strCmd
                Case "error"
                    Send(intPort, "KickErrorOccur", strParam)
                Case "ready"
                    Send(intPort, "KickReadyRestre", "")
                Case "media"
                    Send(intPort, "KickExecuteMedia", strParam)
                    Send(intPort, "KickFindMedia", strParam)
                Case Else
                    Console.WriteLine("コマンド: error 内容 / ready / media 4文字（先頭に ar でリストアツールへ）")
            End Select
        Loop
    End Sub

    ''' <summary>UI の待ち受けへ通知を一通送る</summary>
    Private Sub Send(ByVal intPort As Integer, ByVal strEvent As String, ByVal strParam As String)
        Try
            Using client As New TcpClient(_HostName, intPort)
                Dim writer As New StreamWriter(client.GetStream(), New UTF8Encoding(False))
                writer.NewLine = vbCrLf
                writer.WriteLine(strEvent & vbTab & strParam)
                writer.Flush()
                Console.WriteLine("送信: " & strEvent & " " & strParam & " → " & intPort & " 応答=" & New StreamReader(client.GetStream(), Encoding.UTF8).ReadLine())
            End Using
        Catch ex As Exception
            Console.WriteLine("送信できません: " & strEvent & " → " & intPort & " " & ex.Message)
        End Try
    End Sub

End Module

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>
''' バックアップ エージェントから UI への通知の受け口。
''' StartServer で待ち受け、接続ごとに「イベント名 TAB パラメータ」の一行 (UTF-8) を受けて、
''' 同じ名前のイベントを起こし「OK」を返す。StartServer を呼んだスレッドに同期コンテキスト
''' (フォームの UI スレッド) があればイベントはそこで起こし、なければ受信スレッドで起こす。
''' </summary>
Public Class FromAgent

    ''' <summary>エラー発生（パラメータ: 空容量KB|OSエラーコード|内容）</summary>
    Public Event KickErrorOccur(ByVal ErrorContent As String)
    ''' <summary>リストアの準備完了</summary>
    Public Event KickReadyRestre()
    ''' <summary>バックアップ媒体の検出</summary>
    Public Event KickFindMedia(ByVal LetterKindOwner As String)
    ''' <summary>媒体のドライブ文字変更（パラメータ: 変更前文字・種類・処理・変更後文字の 4 文字）</summary>
    Public Event KickExecuteMedia(ByVal LetterKindOwner As String)

    ''' <summary>
    ''' Set in StartServer before the listening thread starts, so Listen always sees a started
    ''' listener.
    ''' </summary>
    Private _listener As TcpListener
    Private _context As SynchronizationContext

    Public Sub New()
    End Sub

    ''' <summary>HostName:Port で待ち受けを始める（受信はバックグラウンドのスレッド）</summary>
    Public Sub StartServer(ByVal HostName As String, ByVal Port As Integer)
        Dim addr As IPAddress = Nothing
        If Not IPAddress.TryParse(HostName, addr) Then
            ' Only an IPv4 address is taken. If the name resolves to none, Array.Find gives
            ' Nothing and the TcpListener constructor throws, so StartServer fails in its caller.
            addr = Array.Find(Dns.GetHostAddresses(HostName), Function(a) a.AddressFamily = AddressFamily.InterNetwork)
        End If
        ' Read here because the current context belongs to the calling thread; read inside Listen
        ' it would be Nothing.
        _context = SynchronizationContext.Current
        _listener = New TcpListener(addr, Port)
        _listener.Start()
        Dim th As New Thread(AddressOf Listen)
        ' The accept loop never exits, so a background thread keeps it from holding the process
        ' open.
        th.IsBackground = True
        th.Start()
    End Sub

    Private Sub Listen()
        Do
            Try
                Using client As TcpClient = _listener.AcceptTcpClient()
                    ' Connections are served one at a time, so a client that connects but sends no
                    ' line stalls the next one for up to 5 seconds before ReadLine throws.
                    client.ReceiveTimeout = 5000
                    Dim stream As NetworkStream = client.GetStream()
                    Dim strLine As String = New StreamReader(stream, Encoding.UTF8).ReadLine()
                    If strLine IsNot Nothing Then
                        ' For "KickFindMedia<TAB>X", strs(0) is the event name and strParam is
                        ' "X". A line without a tab gives an empty parameter, and fields after the
                        ' second are dropped.
                        Dim strs() As String = strLine.Split(ControlChars.Tab)
                        Dim strParam As String = If(strs.Length > 1, strs(1), "")
                        If _context Is Nothing Then
                            Kick(strs(0), strParam)
                        Else
                            ' Post only queues the call, so "OK" is written before any handler
                            ' runs, and handler exceptions surface on the UI thread, not in this
                            ' loop.
                            _context.Post(Sub(o) Kick(strs(0), strParam), Nothing)
                        End If
                        ' "OK" is sent for every line read, even when Kick matches no event name.
                        Dim bytAns() As Byte = Encoding.UTF8.GetBytes("OK" & vbCrLf)
                        stream.Write(bytAns, 0, bytAns.Length)
                    End If
                End Using
            Catch ex As Exception
            End Try
        Loop
    End Sub

    Private Sub Kick(ByVal strEvent As String, ByVal strParam As String)
        ' Names are matched case-sensitively; an unknown name raises nothing.
        Select Case strEvent
            Case "KickErrorOccur"
                RaiseEvent KickErrorOccur(strParam)
            Case "KickReadyRestre"
                RaiseEvent KickReadyRestre()
            Case "KickFindMedia"
                RaiseEvent KickFindMedia(strParam)
            Case "KickExecuteMedia"
                RaiseEvent KickExecuteMedia(strParam)
        End Select
    End Sub

End Class

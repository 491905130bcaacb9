' 代替品: メーラー AirBackReport.exe（AirBackFS のテスト送信で modCommon.SendMail が exe の横から実行する）。
' 引数は呼び出し側と同じ「ログフォルダ サーバ ポート ユーザ パスワード 証明書(0/1) 種類 送信元 宛先 本文」。
' 種類は 0 なし・1 STARTTLS・2 SSL/TLS（証明書 1 のときだけ使う）。ユーザが空白でなければ AUTH LOGIN で認証する。
' そのサーバとポートへ SMTP で本当にテストメールを送り、送れたら終了コード 0、送れなければ 1（理由は標準エラーへ）。
Imports System.IO
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Text

Public Module AirBackReport
    Private _stream As Stream
    Private _reader As StreamReader

    Function Main(ByVal args() As String) As Integer
        Try
            If args.Length < 10 Then
                Console.Error.WriteLine("usage: AirBackReport log server port user pass 0|1 kind from to body")
                Return 1
            End If
            Dim strServer As String = args(1), strUser As String = args(3).Trim, strPass As String = args(4).Trim
            Dim intKind As Integer = If(args(5) = "1", CInt(args(6)), 0)
            Using client As New TcpClient(strServer, CInt(args(2)))
                _stream = client.GetStream()
                If intKind = 2 Then StartTls(strServer)
                _reader = New StreamReader(_stream, Encoding.ASCII)
                Command("", 220)
                Command("EHLO " & Dns.GetHostName(), 250)
                If intKind = 1 Then
                    Command("STARTTLS", 220)
                    StartTls(strServer)
                    Command("EHLO " & Dns.GetHostName(), 250)
                End If
                If strUser <> "" Then
                    Command("AUTH LOGIN", 334)
                    Command(Base64(strUser), 334)
                    Command(Base64(strPass), 235)
                End If
                Command("MAIL FROM:<" & args(7) & ">", 250)
                Command("RCPT TO:<" & args(8) & ">", 250)
                Command("DATA", 354)
                Command("From: " & args(7) & vbCrLf & "To: " & args(8) & vbCrLf & "Subject: =?UTF-8?B?" & Base64("テスト送信") & "?=" & vbCrLf &
                        "MIME-Version: 1.0" & vbCrLf & "Content-Type: text/plain; charset=UTF-8" & vbCrLf & "Content-Transfer-Encoding: base64" & vbCrLf &
                        vbCrLf & Base64(args(9)) & vbCrLf & ".", 250)
                Command("QUIT", 221)
            End Using
            Return 0
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
            Return 1
        End Try
    End Function

    ''' <summary>一行送り (空なら送らず)、応答 (「250-」の続き行まで) の番号が expected でなければ例外</summary>
    Private Sub Command(ByVal line As String, ByVal expected As Integer)
        If line <> "" Then
            Dim bytLine() As Byte = Encoding.UTF8.GetBytes(line & vbCrLf)
            _stream.Write(bytLine, 0, bytLine.Length)
        End If
        Dim strAns As String
        Do
            strAns = _reader.ReadLine()
            If strAns Is Nothing Then Throw New IOException("サーバが切断しました")
        Loop While strAns.Length > 3 AndAlso strAns(3) = "-"c
        If Not strAns.StartsWith(expected.ToString()) Then Throw New IOException(strAns)
    End Sub

    Private Sub StartTls(ByVal server As String)
        Dim ssl As New SslStream(_stream)
        ssl.AuthenticateAsClient(server)
        _stream = ssl
        _reader = New StreamReader(_stream, Encoding.ASCII)
    End Sub

    Private Function Base64(ByVal value As String) As String
        Return Convert.ToBase64String(Encoding.UTF8.GetBytes(value))
    End Function
End Module

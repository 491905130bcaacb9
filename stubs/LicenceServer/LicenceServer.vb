' 代替品: ライセンス・サポート Web API（ライセンス発行元のサーバー）の代わりのローカル HTTP サーバー。
' ライセンス確認・アクティベーション・お客様情報・お知らせ・サポート受付のすべての要求を拒否し、
' modActivation が読む一行の JSON（result=NG）で答える。アップロード（PUT）も拒否する。
' 起動: mono bin/LicenceServer.exe [ポート]（既定 8377）。INI の [Download] url に入れる値を表示する。
Imports System.Net
Imports System.Text
Imports CommonVB

Public Module LicenceServer

    Private Const REFUSAL As String = "{""apiResult"":""true"",""authResult"":""false"",""result"":""NG"",""dialog_message"":""このサーバーはライセンス認証・登録・サポートの受付を行いません。""}"

    Sub Main(ByVal args() As String)
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 8377)
        Dim listener As HttpListener = Start(port)
        Console.WriteLine("[Download] url=" & IniUrl(port))
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    ''' <summary>INI の [Download] url の値（EzCrypt 済みの API ベース URL）</summary>
    Public Function IniUrl(ByVal port As Integer) As String
        Dim url As String = "http://localhost:" & port & "/RX77API/"
        Dim buf(url.Length - 1) As Byte
        EzCrypt(url, buf(0))
        Return Encoding.ASCII.GetString(buf)
    End Function

    Public Function Start(ByVal port As Integer) As HttpListener
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://localhost:" & port & "/")
        listener.Start()
        Dim th As New Threading.Thread(Sub() Serve(listener))
        th.IsBackground = True
        th.Start()
        Return listener
    End Function

    Private Sub Serve(ByVal listener As HttpListener)
        Do While listener.IsListening
            Try
                Dim ctx As HttpListenerContext = listener.GetContext()
                Dim body As String = REFUSAL
                If ctx.Request.HttpMethod <> "POST" Then
                    ctx.Response.StatusCode = 403
                    body = "<title>403 Forbidden</title>"
                End If
                Dim b() As Byte = Encoding.UTF8.GetBytes(body)
                ctx.Response.ContentType = "application/json; charset=utf-8"
                ctx.Response.OutputStream.Write(b, 0, b.Length)
                ctx.Response.Close()
            Catch ex As Exception
                If Not listener.IsListening Then Exit Do
            End Try
        Loop
    End Sub
End Module

Imports System.IO
Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' UI からバックアップ エージェントへの通知。
''' 一通ごとに TCP で接続し、「メッセージ名 TAB パラメータ TAB フラグ(0/1)」の一行 (UTF-8, CR LF) を送って、
''' エージェントの一行の応答を受け取る。フラグ 1 はリストアツールからの送信（エージェントはその通知を
''' PortAgentToAR へ返す）。RST の応答（受付結果の数値）は AnsStartRST で渡す。
''' </summary>
Public Class ToAgent

    Public Enum enmSendMsg
        ''' <summary>今すぐバックアップ</summary>
        BAO = 1
        ''' <summary>UI 終了</summary>
        FIN
        ''' <summary>設定ファイル書き換え（パラメータ: 設定の番号 4 桁）</summary>
        WRF
        ''' <summary>リストア開始の要求</summary>
        RST
        ''' <summary>リストア終了</summary>
        RSE
        ' リストアツール (013) での呼び名
        StartRST = RST
        EndRST = RSE
    End Enum

    ''' <summary>接続・応答待ちの上限 (ms)</summary>
    Private Const TIMEOUT_MS As Integer = 5000

    ''' <summary>リストア開始要求 (RST) へのエージェントの応答</summary>
    Public Event AnsStartRST(ByVal StrRet As String)

    Public Sub New()
    End Sub

    ''' <summary>
    ''' エージェントへ一通送る。送って応答を受け取れたとき True、エージェントにつながらないとき False。
    ''' </summary>
    Public Function SendMsgToAgent(ByVal eMsg As enmSendMsg, ByVal HostName As String, ByVal Port As Integer, ByVal Param As String, ByVal flag As Boolean) As Boolean
        Dim strAns As String
        Try
            Using client As New TcpClient()
                If Not client.ConnectAsync(HostName, Port).Wait(TIMEOUT_MS) Then
                    Return False
                End If
                client.ReceiveTimeout = TIMEOUT_MS
                Dim stream As NetworkStream = client.GetStream()
                Dim writer As New StreamWriter(stream, New UTF8Encoding(False))
                writer.NewLine = vbCrLf
                writer.WriteLine(eMsg.ToString() & vbTab & Param & vbTab & If(flag, "1", "0"))
                writer.Flush()
                strAns = New StreamReader(stream, Encoding.UTF8).ReadLine()
            End Using
        Catch ex As Exception
            Return False
        End Try
        If strAns Is Nothing Then
            Return False
        End If
        If eMsg = enmSendMsg.RST Then
            RaiseEvent AnsStartRST(strAns)
        End If
        Return True
    End Function

End Class

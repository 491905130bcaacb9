' Wraps the HTTP traffic used for support tasks: a streamed multipart upload of a local file, a
' form-encoded POST whose JSON reply is flattened into a Hashtable, a file download, and a
' postal-code address lookup. The upload, POST and download methods choose a proxy the same way:
' from the IE settings through IsUseProxyFromIE, from an explicit host, or none. Each of them
' installs OnRemoteCertificateValidationCallback process-wide before connecting. Upload and
' download share the _pd progress dialog field and close it on their success, cancel and error
' paths. Replies are parsed by hand: ConvertJsonToHashTable builds on RemoveTopTail1Byte and
' RemoveUniCodeESC, the address lookup builds on FindData, and these helpers log through
' WriteLogForSupport and return empty or Nothing instead of throwing.
Imports System.Security.Cryptography.X509Certificates
Imports System.Web
Imports System.Net
Imports System.Net.Mime
Imports System.IO
Imports System.Text
Imports System.Reflection

Public Class clsWebAPI

    ''' <summary>
    ''' UploadSupportFile uses the first base when the instance was built with isDebug True and the
    ''' second otherwise, then appends "&lt;LKey&gt;/&lt;permitNo&gt;.zip".
    ''' </summary>
    Private Const URL_UPLOAD_D As String = "https://www.uploads.example/webdav-rx77-dev/"
    Private Const URL_UPLOAD As String = "https://www.uploads.example/webdav-rx77/"

    Private _apiUrl As String = ""
    ''' <summary>
    ''' Holds the dialog of the running upload or download, so the cancel and catch paths can close
    ''' it.
    ''' </summary>
    Private _pd As ProgressDialog = Nothing
    ''' <summary>
    ''' Set only by the constructor; only the upload URL choice reads it.
    ''' </summary>
    Private _isDebug As Boolean = False

    Public Sub New(apiUrl As String, isDebug As Boolean)
        Me._apiUrl = apiUrl
        Me._isDebug = isDebug
    End Sub

    ''' <summary>
    ''' Streams the file at outPath inside a multipart body and reports success from the status code
    ''' the server writes into the reply's title tag; errMsg is filled only on cancel or exception.
    ''' </summary>
    Public Function UploadSupportFile(LKey As String, permitNo As String, outPath As String,
                                      proxyUser As String, proxyPass As String, proxyHost As String, isUseIESetting As Boolean,
                                      Optional ByRef errMsg As String = "") As Boolean
        Dim UploadUrl As String = ""
        If Me._isDebug Then
            ' For example, LKey "K1" and permitNo "P9" give the debug base followed by
            ' "K1/P9.zip".
            UploadUrl = URL_UPLOAD_D & LKey & "/" & permitNo & ".zip"
        Else
            UploadUrl = URL_UPLOAD & LKey & "/" & permitNo & ".zip"
        End If
        Try

            Dim fi = New System.IO.FileInfo(outPath)
            ' Total size drives the percentage; a zero-length file ends the loop on its first
            ' read, before any division by allSize.
            Dim allSize As Long = fi.Length
            
            Me._pd = New ProgressDialog(ProgressDialog.enmMode.UpLoad)
            Me._pd.Title = "サポートファイル アップロード進捗状況"
            Me._pd.SetLoop = False
            Me._pd.Minimum = 0
            Me._pd.Maximum = 100
            ' Formatted with thousands separators, e.g. 1234567 shows as "1,234,567".
            Me._pd.MessageAll = allSize.ToString("#,0")
            Me._pd.MessagePart = "0"
            Me._pd.Show()
            Me._pd.TopMost = True
            
            '' サーバー証明書の検証
            System.Net.ServicePointManager.ServerCertificateValidationCallback = AddressOf Me.OnRemoteCertificateValidationCallback
            ''
            'アップロードするファイルのパス
            Dim postFileName As String = outPath
            'ファイル名を取得
            Dim uploadFileName As String = System.IO.Path.GetFileName(postFileName)
            '文字コードを指定する
            Dim enc As System.Text.Encoding = Encoding.GetEncoding("utf-8")
            'バウンダリーとして使用する、ランダムな文字列を作成する
            Dim boundary As String = System.Environment.TickCount.ToString
            'HttpWebRequestオブジェクトを作成
            Dim req As System.Net.HttpWebRequest = DirectCast(System.Net.WebRequest.Create(UploadUrl), HttpWebRequest)
            'バッファリングを無効化
            req.AllowWriteStreamBuffering = False
            'メソッドに PUT を指定
            req.Method = System.Net.WebRequestMethods.Http.Put
            'ContentTypeを"multipart/form-data"に
            req.ContentType = "multipart/form-data; boundary=" + boundary

            ' One hour in milliseconds, so large files are not cut off by the default timeout.
            req.Timeout = 3600000
            '' プロキシ設定
            Dim ieProxyHost As String = ""
            ' The proxy parameters are ByVal here, so resetting them in the no-proxy branch
            ' affects only local copies.
            If isUseIESetting = True Then
                IsUseProxyFromIE(ieProxyHost)
                proxyHost = ieProxyHost
                Dim proxy As WebProxy = New WebProxy(proxyHost)
                proxy.Credentials = New NetworkCredential(proxyUser, proxyPass)
                req.Proxy = proxy
            Else
                If proxyHost <> "" Then
                    '' プロキシ設定
                    Dim proxy As WebProxy = New WebProxy(proxyHost)
                    proxy.Credentials = New NetworkCredential(proxyUser, proxyPass)
                    req.Proxy = proxy
                Else
                    req.Proxy = Nothing
                    proxyUser = ""
                    proxyPass = ""
                    proxyHost = ""
                    isUseIESetting = False
                End If
            End If

            'ポスト・データの作成
            Dim PreBuffer As String = ""
            '最初の境界線を作成
            PreBuffer = "--" + boundary + ControlChars.CrLf
            '名前を指定
            PreBuffer += "Content-Disposition: form-data; name=""comment""" + ControlChars.CrLf
            ' The empty line separates the part headers from the part value, as the multipart
            ' format requires.
            PreBuffer += ControlChars.CrLf
            '値を指定
            PreBuffer += "サポートファイルアップロード" + ControlChars.CrLf
            '最初の境界線を作成
            PreBuffer += "--" + boundary + ControlChars.CrLf
            ' The file bytes are written right after this header block, so the header must end
            ' with the blank line added below.
            PreBuffer += "Content-Disposition: form-data; name=""upfile""; filename=""" + uploadFileName + """" + ControlChars.CrLf
            PreBuffer += "Content-Type: application/octet-stream" + ControlChars.CrLf
            PreBuffer += "Content-Transfer-Encoding: binary" + ControlChars.CrLf
            PreBuffer += ControlChars.CrLf
            'ポストのバイト配列データを作成
            Dim boundaryPre As Byte() = enc.GetBytes(PreBuffer)

            '最後の境界線を作成
            Dim PostBuffer As String = ControlChars.CrLf +
                    "--" + boundary + "--" + ControlChars.CrLf
            ' The leading CrLf ends the file data before the closing boundary, which carries the
            ' trailing "--".
            Dim boundaryPost As Byte() = enc.GetBytes(PostBuffer)
            ' File Stream
            Dim fs As System.IO.FileStream = Nothing
            fs = New System.IO.FileStream( _
                    postFileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            ' compose Content Length
            req.ContentLength = boundaryPre.Length + boundaryPost.Length + fs.Length

            ' With write buffering disabled, ContentLength must already be set and must equal
            ' exactly the bytes written: prefix, file, then suffix.
            Dim reqStrm As System.IO.Stream = req.GetRequestStream()
            reqStrm.Write(boundaryPre, 0, boundaryPre.Length)

            ' ファイル・データを 8k配列で読み込み、POSTデータとする
            Dim buff As Byte() = New Byte(8192) {}
            ' readSize is the byte count of the current chunk; allreadSize accumulates the bytes
            ' sent for the progress display.
            Dim readSize As Integer = 0
            Dim allreadSize As Long = 0
            Do
                ' User Abort
                If Me._pd.Canceled = True Then
                    fs.Close()
                    '' プログレスバー閉じる
                    If Me._pd IsNot Nothing Then
                        Me._pd.Close()
                    End If
                    errMsg = "Upload File Canceled"
                    Return False
                End If

                readSize = fs.Read(buff, 0, buff.Length)
                ' A zero read means end of file; the dialog is forced to 100 before leaving the
                ' loop.
                If readSize = 0 Then
                    Me._pd.MessagePart = allreadSize.ToString("#,0")
                    Me._pd.Value = 100
                    Exit Do
                End If
                reqStrm.Write(buff, 0, readSize)
                allreadSize += CLng(readSize)
                Me._pd.TopMost = True
                Me._pd.MessagePart = allreadSize.ToString("#,0")
                ' For example, 8,193 bytes sent of 16,386 gives Fix(50.0) = 50.
                Me._pd.Value = CInt(Fix(allreadSize / allSize * 100))
            Loop
            fs.Close()

            'フッダをポスト・データに追加
            reqStrm.Write(boundaryPost, 0, boundaryPost.Length)
            ' Closing the request stream completes the body; GetResponse then waits for the server
            ' reply.
            reqStrm.Close()

            '送信
            Dim res As System.Net.HttpWebResponse = DirectCast(req.GetResponse(), HttpWebResponse)
            Dim sendStrm As System.IO.Stream = res.GetResponseStream()
            Dim readSend As System.IO.StreamReader = _
                            New System.IO.StreamReader(sendStrm, enc)
            'HTMLを取得
            Dim html As String = readSend.ReadToEnd()
            readSend.Close()
            '' プログレスバー閉じる
            If Me._pd IsNot Nothing Then
                Me._pd.Close()
            End If
            '' エラーチェック
            Dim sp As Integer = -1
            Dim ep As Integer = -1
            Dim rescd As String = ""
            Dim rcd As Integer = 0
            ' InStr is 1-based; for "<title>201 Created</title>", sp is 1 and ep is 19, so
            ' Substring(7, 11) yields "201 Created" and its first three characters give rcd 201.
            sp = InStr(html, "<title>")
            ep = InStr(html, "</title>")
            If sp > 0 And ep > 0 Then
                rescd = html.Substring(sp + "<title>".Length - 1, ep - sp - "<title>".Length)
                If rescd.Length >= 3 Then
                    rescd = rescd.Substring(0, 3)
                    If IsNumeric(rescd) Then
                        rcd = CInt(rescd)
                    End If
                End If
            End If
            ' A missing title, a non-numeric code or any code outside 200–299 returns False
            ' without setting errMsg.
            If 200 <= rcd And rcd < 300 Then
                ''
                '' 成功
                ''
                Return True
            Else
                ''
                '' 失敗
                ''
                Return False
            End If

        Catch ex As Exception
            ' Any failure, including a missing file or an HTTP error status raised by GetResponse,
            ' lands here with the exception text.
            errMsg = ex.Message
            '' プログレスバー閉じる
            If Me._pd IsNot Nothing Then
                Me._pd.Close()
            End If
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends sendTable as a url-encoded POST and flattens the JSON reply into resTable; the proxy
    ''' arguments are ByRef, so the caller sees the effective settings afterwards.
    ''' </summary>
    Public Function PostData(ByVal RequestHeader As String, ByVal URL As String, ByVal sendTable As Hashtable, ByRef resTable As Hashtable,
                              ByRef proxyUser As String, ByRef proxyPass As String, ByRef proxyHost As String, ByRef isUseIESetting As Boolean,
                              Optional ByRef errmsg As String = "") As Boolean
        Try
            '' サーバー証明書の検証
            System.Net.ServicePointManager.ServerCertificateValidationCallback = AddressOf Me.OnRemoteCertificateValidationCallback
            ''
            '' 送信する情報の作成
            ''
            Dim reqestDataEnc As String = ""
            ' Builds "key=value&" pairs; only values are url-encoded, and each pair is logged
            ' before encoding.
            For Each key As String In sendTable.Keys
                WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & " : " & key & "=" & sendTable.Item(key).ToString)
                reqestDataEnc &= String.Format("{0}={1}&", key, System.Web.HttpUtility.UrlEncode(sendTable.Item(key).ToString))
            Next
            ' Drops the trailing "&"; an empty sendTable makes this Substring(0, -1) throw, which
            ' the outer catch turns into False.
            reqestDataEnc = reqestDataEnc.Substring(0, reqestDataEnc.Length - 1)
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & " : " & reqestDataEnc)
            ''Encodingを行う
            Dim postDataBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(reqestDataEnc)
            ''
            '' Server Request
            ''
            ''HttpWebRequestオブジェクトの作成
            Dim request As System.Net.HttpWebRequest = CType(System.Net.WebRequest.Create(URL), System.Net.HttpWebRequest)

            '' プロキシ設定
            Dim ieProxyHost As String = ""
            ' The [1], [2] and [3] log markers record which proxy branch was taken.
            If isUseIESetting = True Then
                WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & " : [1]")
                IsUseProxyFromIE(ieProxyHost)
                ' The host string filled into ieProxyHost replaces the caller's proxyHost, and the caller
                ' sees it through ByRef.
                proxyHost = ieProxyHost
                Dim proxy As System.Net.WebProxy = New System.Net.WebProxy(proxyHost)
                proxy.Credentials = New NetworkCredential(proxyUser, proxyPass)
                request.Proxy = proxy
            Else
                If proxyHost <> "" Then
                    '' プロキシ設定
                    WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & " : [2]")
                    Dim proxy As System.Net.WebProxy = New System.Net.WebProxy(proxyHost)
                    proxy.Credentials = New NetworkCredential(proxyUser, proxyPass)
                    request.Proxy = proxy
                Else
                    ''Proxy無効
                    WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & " : [3]")
                    request.Proxy = Nothing
                    ' With no proxy host, all proxy settings are cleared in the caller's variables
                    ' as well.
                    proxyUser = ""
                    proxyPass = ""
                    proxyHost = ""
                    isUseIESetting = False
                End If
            End If
            ' The caller's RequestHeader string is sent as the User-Agent.
            request.UserAgent = RequestHeader
            ''メソッドとしてPOSTを設定
            request.Method = "POST"
            ''コンテンツタイプは"application/x-www-form-urlencoded"を応用
            request.ContentType = "application/x-www-form-urlencoded"
            ''送信するデータ長を指定
            request.ContentLength = CType(postDataBytes.Length, Long)
            ' Six minutes in milliseconds.
            request.Timeout = 360000
            ''
            '' Post Data 設定
            ''
            Dim requestStream As System.IO.Stream = Nothing
            Try
                requestStream = request.GetRequestStream()
                WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & " : [4]")
            Catch ex As System.Net.WebException
                errmsg = ex.Message
                WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & " : WebException:" & errmsg)
                Return True
            Catch ex As System.Exception
                errmsg = ex.Message
                WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & " : Exception:" & errmsg)
                Return False
            End Try

            ''送信するデータを書き込む
            requestStream.Write(postDataBytes, 0, postDataBytes.Length)
            requestStream.Close()
            ''
            '' Reply To Server
            ''
            Dim response As System.Net.WebResponse = Nothing
            Try
                response = request.GetResponse()
                WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & " : Response Get")
            Catch ex As System.Net.WebException
                errmsg = ex.Message
                WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & " : _WebException_ :" & errmsg)
                Return True
            Catch ex As System.Exception
                errmsg = ex.Message
                WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & " : _Exception_ :" & errmsg)
                Return False
            End Try

            ''応答データを受信するためのStreamを取得
            If CType(request.GetResponse(), System.Net.HttpWebResponse).StatusCode <> System.Net.HttpStatusCode.OK Then
                errmsg = (CType(request.GetResponse(), System.Net.HttpWebResponse)).StatusDescription
                WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & " : " & errmsg)
                Return False
            End If
            ' The body is read as UTF-8 text, matching the encoding used for the request.
            Dim responseStream As System.IO.Stream = response.GetResponseStream()
            ''受信して表示
            Dim reader As New System.IO.StreamReader(responseStream, System.Text.Encoding.UTF8)
            Dim responseText As String = reader.ReadToEnd()
            ''閉じる
            reader.Close()
            responseStream.Close()

            '' レスポンスをハッシュテーブルに
            resTable = ConvertJsonToHashTable(responseText)

            ' resTable is Nothing when the reply could not be flattened; the return value is True
            ' either way.
            Return True

        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
            errmsg = ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Accepts a server certificate only when no policy error was reported; because it is assigned
    ''' to ServicePointManager, it applies to every request in the process.
    ''' </summary>
    Private Function OnRemoteCertificateValidationCallback(ByVal sender As Object,
                                                       ByVal certificate As X509Certificate,
                                                       ByVal chain As X509Chain,
                                                       ByVal sslPolicyErrors As System.Net.Security.SslPolicyErrors) As Boolean
        Return sslPolicyErrors = System.Net.Security.SslPolicyErrors.None
    End Function

    ''' <summary>
    ''' Saves DURL to Savefilename, either through the built-in download dialog when there is no
    ''' proxy, or through a WebClient behind a proxy with a looping progress dialog.
    ''' </summary>
    Friend Function DownLoadFile2(ByVal DURL As String, ByVal Savefilename As String,
                                      ByVal proxyUser As String, ByVal proxyPass As String, ByVal proxyHost As String, ByVal isUseIESetting As Boolean,
                                      Optional ByRef errmsg As String = "") As Boolean

        Try
            Me._pd = Nothing          ' 失敗時に閉じるのは、この呼び出しで開いたダイアログだけ

            ' Any existing file is removed first, so a failed download leaves no stale file
            ' behind.
            If System.IO.File.Exists(Savefilename) Then
                System.IO.File.Delete(Savefilename)
            End If

            If proxyHost = "" Then
                System.Net.ServicePointManager.ServerCertificateValidationCallback = AddressOf Me.OnRemoteCertificateValidationCallback
                ' Empty credentials, the built-in progress UI, a 10,000 ms timeout and overwrite;
                ' a user cancel throws and is caught below.
                My.Computer.Network.DownloadFile(DURL, Savefilename, "", "", True, 10000, True, FileIO.UICancelOption.ThrowException)
            Else

                ' proxyHost must look like "host:port", e.g. "proxy:8080" splits into "proxy" and
                ' "8080"; fewer parts return False with errmsg unset, and a non-numeric port
                ' throws in CInt.
                Dim pIP() As String = Split(proxyHost, ":")
                If pIP Is Nothing OrElse pIP.Length < 2 Then
                    Return False
                End If
                Dim ieProxyHost As String = ""
                Dim client As System.Net.WebClient = New WebClient()
                Dim proxy As WebProxy = New WebProxy(pIP(0), CInt(pIP(1)))

                ' With the IE setting, the proxy built from proxyHost is replaced by one built
                ' from the IE host string, with credentials.
                If isUseIESetting = True Then
                    IsUseProxyFromIE(ieProxyHost)
                    proxyHost = ieProxyHost
                    proxy = New WebProxy(proxyHost)
                    proxy.Credentials = New NetworkCredential(proxyUser, proxyPass)
                Else
                    ' proxyHost is non-empty inside this branch, so this always rebuilds the same
                    ' host and port with credentials attached.
                    If proxyHost <> "" Then
                        '' プロキシ設定
                        proxy = New System.Net.WebProxy(pIP(0), CInt(pIP(1)))
                        proxy.Credentials = New NetworkCredential(proxyUser, proxyPass)
                    End If
                End If

                '' サーバー証明書の検証
                System.Net.ServicePointManager.ServerCertificateValidationCallback = AddressOf Me.OnRemoteCertificateValidationCallback

                client.Proxy = proxy
                Me._pd = New ProgressDialog(ProgressDialog.enmMode.DownLoad)
                Me._pd.Title = "ダウンロード進捗状況"
                ' Looping mode shows activity without a percentage, because WebClient.DownloadFile
                ' reports no progress here.
                Me._pd.SetLoop = True
                Me._pd.Show()
                Me._pd.TopMost = True
                ' Cancel is disabled because the blocking DownloadFile call cannot be interrupted
                ' from the dialog.
                Me._pd.DisablCancel = True
                ' The URL is shown with that prefix removed, followed by the target path.
                Me._pd.Message = DURL.Replace("https://uploads.example", "") & " を" & ControlChars.CrLf & Savefilename & ControlChars.CrLf & "にダウンロードしています。"
                ''ダウンロード実行
                client.DownloadFile(DURL, Savefilename)
                '' プログレスバー閉じる
                If Me._pd IsNot Nothing Then
                    Me._pd.Close()
                End If
            End If

            Return True

        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
            errmsg = ex.Message
            '' プログレスバー閉じる
            If Me._pd IsNot Nothing Then
                Me._pd.Close()
            End If
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Looks up an address for zipCode and fills the prefecture, city and town fields found in the
    ''' reply; any field not found keeps the caller's value.
    ''' </summary>
    Public Function GetInfoAddressFromRicoLab(ByVal zipCode As String, ByRef prefName As String, ByRef cityName As String,
                                              ByRef houseNumber As String, Optional ByRef errmsg As String = "") As Boolean

        Try
            Dim c As WebClient = New WebClient()
            Dim enc As Encoding = Encoding.UTF8
            ' zipCode is appended as-is to build the request path.
            Dim data As Byte() = c.DownloadData("http://zip.ricollab.jp/" & zipCode & ".json")
            Dim json As String = enc.GetString(data)
            ' The reply is scanned line by line, so each field is expected on its own line.
            Dim srclines() As String = json.Split(vbLf.ToCharArray)
            For Each strTemp As String In srclines
                ' Scanning stops at the first line containing "yomi", so fields after it are
                ' ignored; IndexOf > 0 requires the key to follow some character, such as its
                ' opening quote.
                If strTemp.Trim.IndexOf("yomi") > 0 Then
                    Exit For
                End If
                If strTemp.Trim.IndexOf("prefecture") > 0 Then
                    prefName = FindData(strTemp, "prefecture")
                End If
                ' Any line containing "city" matches, and a later match overwrites an earlier one.
                If strTemp.Trim.IndexOf("city") > 0 Then
                    cityName = FindData(strTemp, "city")
                End If
                If strTemp.Trim.IndexOf("town") > 0 Then
                    houseNumber = FindData(strTemp, "town")
                End If
            Next
            Return True
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
            errmsg = ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns the first quoted text after the first colon; for the line "city": "abc", the colon
    ''' is at 7, the quotes at 9 and 13, and Substring(9, 3) gives "abc".
    ''' </summary>
    Private Function FindData(search As String, key As String) As String
        Dim res As String = ""
        Try

            ' An empty line, or one with no colon or fewer than two quotes after it, yields "".
            If search.Length = 0 Then Return res
            search = search.Trim
            Dim num1 As Integer = InStr(search, ":")
            If num1 = 0 Then Return res
            Dim num2 As Integer = InStr((num1 + 1), search, """")
            If num2 = 0 Then Return res
            Dim num3 As Integer = InStr((num2 + 1), search, """")
            If num3 = 0 Then Return res
            res = search.Substring(num2, num3 - num2 - 1)
            Return res
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Flattens a one-level JSON object; for {"a": "1","b": "x:y"}, it gives a=1 and b=x:y.
    ''' </summary>
    Private Function ConvertJsonToHashTable(json As String) As Hashtable
        Try
            ' Strips the outer braces, then removes line feeds and tabs, and normalises ": " to
            ' ":" so that the key and value split cleanly.
            json = RemoveTopTail1Byte(json.Trim)
            json = json.Replace(vbLf, "")
            json = json.Replace(vbTab, "")
            json = json.Replace(""": """, """:""")
            ' Items are split on every comma, so this handles only flat objects whose values
            ' contain no commas.
            Dim itemArry() As String = json.Split(",".ToCharArray)
            Dim table As Hashtable = New Hashtable
            For Each item As String In itemArry
                Dim tp As Integer = item.IndexOf(":")
                Dim items() As String = item.Split(":".ToCharArray)
                ' Items with one colon split into a key and a value; items with two colons rejoin
                ' the last two parts, as in "x:y"; items with any other number of colons are
                ' dropped.
                If items.Length = 2 Then
                    Dim jsonKey As String = items(0)
                    Dim jsonVal As String = items(1)
                    ' Hashtable.Add throws on a duplicate key, so a repeated key makes the whole
                    ' conversion return Nothing.
                    table.Add(RemoveUniCodeESC(RemoveTopTail1Byte(jsonKey)), RemoveUniCodeESC(RemoveTopTail1Byte(jsonVal)))
                ElseIf items.Length = 3 Then
                    Dim jsonKey As String = items(0)
                    Dim jsonVal As String = items(1) & ":" & items(2)
                    table.Add(RemoveUniCodeESC(RemoveTopTail1Byte(jsonKey)), RemoveUniCodeESC(RemoveTopTail1Byte(jsonVal)))
                End If
            Next
            Return table
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Removes the first and last character, e.g. "ab" in quotes becomes ab; strings of length 0 or
    ''' 1 throw and return "".
    ''' </summary>
    Private Function RemoveTopTail1Byte(str As String) As String
        Try
            str = str.Remove(0, 1)
            str = str.Remove(str.Length - 1, 1)
            Return str
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
            Return ""
        End Try
    End Function

    Private Function RemoveUniCodeESC(strTemp As String) As String
        Try
            Dim ret1 As String = ""
            Dim codeLen As Integer = 4
            Dim uCodeStart As Boolean = False
            For lp As Integer = 0 To strTemp.Length - 1
                ' A backslash not followed by u is stepped back over and copied as a normal
                ' character; a trailing backslash makes Substring throw, so the whole result
                ' becomes "".
                If uCodeStart = False And strTemp.Substring(lp, 1) = "\" Then
                    lp += 1
                    If strTemp.Substring(lp, 1) = "u" Then
                        lp += 1
                        uCodeStart = True
                    Else
                        lp -= 1
                        uCodeStart = False
                    End If
                End If
                If uCodeStart = True Then
                    ' The four hex digits are parsed through the VB "&H" prefix and turned into
                    ' one UTF-16 character.
                    ret1 &= ChrW(CInt("&H" & strTemp.Substring(lp, codeLen)))
                    ' Together with the loop's own increment, this skips the four hex digits just
                    ' consumed.
                    lp += 3
                    uCodeStart = False
                Else
                    ret1 &= strTemp.Substring(lp, 1)
                End If
            Next
            Return ret1
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
            Return ""
        End Try
    End Function

End Class

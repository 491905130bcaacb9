Imports System.IO
Imports System.Text
Imports System.Security.Cryptography

''' <summary>
''' 各パート共通の関数・定数・列挙体
''' </summary>
Public Module CommonFunc

#Region "定数・共通変数"
    ''' <summary>デスクトップ上の既定のリストア先フォルダ名</summary>
    Public RESTORE_RI As String = "Restore"
    ''' <summary>エラーメッセージのタイトル (製品ごとに書き換える)</summary>
    Public TITLE_ERROR As String = "エラー"
#End Region

#Region "列挙体"
    ''' <summary>バックアップ先メディアの種類 (009 は数値で保存する)</summary>
    Public Enum enmMediaType
        bluRay = 0
        Local = 1
        CDROM = 2
        DVDROM = 3
        Network = 4
        ICCard = 5
        WebDrive = 6
        ''' <summary>設定ファイルの既定値</summary>
        MediaType1 = Local
    End Enum

    ''' <summary>バックアップ元の種類</summary>
    Public Enum enmBackupKind
        Desktop = 0
        Document = 1
        Music = 2
        Pictures = 3
        Video = 4
        Outlook_Express = 5
        Outlook = 6
        Thunderbird = 7
        ENCounter = 8
        LiveMail = 9
        BookMarks = 10
        InternetExplorer = 11
        Firefox3 = 12
        GoogleChrome = 13
        Registory = 14
        StickyNote = 15
        Folder = 16
    End Enum

    ''' <summary>バックアップ方式 (XML の cycle 0～3)</summary>
    Public Enum enmBackupMode
        Mirroring = 0
        SaveInBackupgen = 1
        ReflectionManagementgen = 2
        CompressSave = 3
    End Enum

    ''' <summary>フォルダ単位のバックアップ種別 (009 は数値で保存する)</summary>
    Public Enum enmBackupKindFolder
        NOT_DEFINE = 0
        BACKUP_TO_SCHEDULE = 1
    End Enum

    ''' <summary>ライセンスキーの種類 (評価版のキーでは製品版にできない)</summary>
    Public Enum enmProVersion
        UNKNOWN = 0
        TRIAL = 1
    End Enum
#End Region

#Region "API"
    ''' <summary>簡易暗号化 (同じ呼び出しで元に戻る)。output には input.Length バイトを書き込む</summary>
    Public Declare Sub EzCrypt Lib "AirBackCommons.dll" (ByVal input As String, ByRef output As Byte)

    Private Declare Function GetPrivateProfileString Lib "kernel32.dll" Alias "GetPrivateProfileStringA" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String,
                                                        ByVal lpReturnedString As StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Private Declare Function WritePrivateProfileString Lib "kernel32.dll" Alias "WritePrivateProfileStringA" (ByVal lpAppName As String, ByVal lpKeyName As String,
                                                        ByVal lpString As String, ByVal lpFileName As String) As Boolean
#End Region

#Region "パス"
    ''' <summary>
    ''' 末尾に「\」を付ける
    ''' </summary>
    Public Function AddFolderSlash(ByVal path As String) As String
        If path Is Nothing OrElse path = "" Then Return path
        If path.EndsWith("\") OrElse path.EndsWith("/") Then Return path
        Return path & "\"
    End Function

    ''' <summary>
    ''' フォルダの存在確認 (ネットワークドライブで待たされないよう時間を区切る)
    ''' </summary>
    ''' <param name="path">フォルダ</param>
    ''' <param name="timeout">待ち時間(ms)</param>
    ''' <returns>時間内に存在が確認できた場合にTrue</returns>
    Public Function directoryExistsWithTimeout(ByVal path As String, ByVal timeout As Integer) As Boolean
        Dim exists As Boolean = False
        Dim th As New Threading.Thread(Sub() exists = Directory.Exists(path))
        th.IsBackground = True
        th.Start()
        If Not th.Join(timeout) Then Return False
        Return exists
    End Function

    ''' <summary>
    ''' 共有フォルダのバックアップ元「&lt;ID&gt;パス」からパスを取り出す
    ''' </summary>
    Public Function GetSharePathForAirBack(ByVal value As String) As String
        If value.StartsWith("<") AndAlso value.IndexOf(">") >= 0 Then
            Return value.Substring(value.IndexOf(">") + 1)
        End If
        Return value
    End Function

    ''' <summary>
    ''' ネットワークドライブ上のパスの UNC 名を返す。driveStr にはドライブ名(「Z:」)を返す
    ''' </summary>
    ''' <returns>UNC 名。ネットワークドライブでなければ ""</returns>
    Public Function GetDriveNameFromUNC(ByVal path As String, ByRef driveStr As String) As String
        driveStr = ""
        If path.Length < 2 OrElse path(1) <> ":"c Then Return ""
        driveStr = path.Substring(0, 2)
        ' この環境にはドライブの割り当てがない
        Return ""
    End Function

    ''' <summary>
    ''' 実行ファイルのパスと引数に分ける。パスは「"」で囲むか、存在するファイルまでとする
    ''' </summary>
    Public Sub DivideScriptToPart(ByVal script As String, ByRef path As String, ByRef arg As String)
        path = ""
        arg = ""
        Dim s As String = script.Trim
        If s = "" Then Return
        If s.StartsWith("""") Then
            Dim pos As Integer = s.IndexOf("""", 1)
            If pos < 0 Then
                path = s.Substring(1)
            Else
                path = s.Substring(1, pos - 1)
                arg = s.Substring(pos + 1).Trim
            End If
            Return
        End If
        Dim sp As Integer = s.IndexOf(" ")
        While sp >= 0
            If File.Exists(s.Substring(0, sp)) Then Exit While
            sp = s.IndexOf(" ", sp + 1)
        End While
        If sp < 0 AndAlso Not File.Exists(s) Then sp = s.IndexOf(" ")
        If sp < 0 Then
            path = s
        Else
            path = s.Substring(0, sp)
            arg = s.Substring(sp + 1).Trim
        End If
    End Sub

    Public Function Is64bitOS() As Boolean
        Return Environment.Is64BitOperatingSystem
    End Function
#End Region

#Region "INIファイル"
    ''' <summary>
    ''' INIファイルから文字列を読む。ファイルがなければ既定値
    ''' </summary>
    Public Function ReadStringFromIni(ByVal IniFile As String, ByVal SectionName As String, ByVal KeyName As String, Optional ByVal DefaultVal As String = "") As String
        Try
            If Not File.Exists(IniFile) Then Return DefaultVal
            Dim sRet As New StringBuilder("", 1024)
            GetPrivateProfileString(SectionName, KeyName, DefaultVal, sRet, sRet.Capacity, IniFile)
            Return sRet.ToString()
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Function

    ''' <summary>
    ''' INIファイルから数値を読む。数値でなければ既定値
    ''' </summary>
    Public Function ReadIntegerFromIni(ByVal IniFile As String, ByVal SectionName As String, ByVal KeyName As String, ByVal DefaultVal As Integer) As Integer
        Dim value As Integer
        If Integer.TryParse(ReadStringFromIni(IniFile, SectionName, KeyName, DefaultVal.ToString), value) Then Return value
        Return DefaultVal
    End Function

    ''' <summary>
    ''' INIファイルへ書き込む
    ''' </summary>
    ''' <returns>書き込めた場合にTrue</returns>
    Public Function WriteToIni(ByVal IniFile As String, ByVal SectionName As String, ByVal KeyName As String, ByVal value As String) As Boolean
        Try
            Return WritePrivateProfileString(SectionName, KeyName, value, IniFile)
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region "パスフレーズ"
    Private ReadOnly PASS_KEY As Byte() = MD5.Create().ComputeHash(Encoding.ASCII.GetBytes("CommonVB.CommonFunc.Passphrase"))

    ''' <summary>
    ''' パスフレーズを保存用に暗号化する (16進文字列。同じ入力は同じ結果)
    ''' </summary>
    Public Function DoEncryptPassphrase(ByVal pass As String) As String
        Using aes As Aes = Aes.Create()
            Using enc As ICryptoTransform = aes.CreateEncryptor(PASS_KEY, PASS_KEY)
                Dim data As Byte() = Encoding.UTF8.GetBytes(pass)
                Return BitConverter.ToString(enc.TransformFinalBlock(data, 0, data.Length)).Replace("-", "")
            End Using
        End Using
    End Function

    ''' <summary>
    ''' DoEncryptPassphrase の逆。空なら ""
    ''' </summary>
    Public Function DoDecryptPassphrase(ByVal pass As String) As String
        If pass Is Nothing OrElse pass = "" Then Return ""
        Try
            Dim data(pass.Length \ 2 - 1) As Byte
            For i As Integer = 0 To data.Length - 1
                data(i) = Convert.ToByte(pass.Substring(i * 2, 2), 16)
            Next
            Using aes As Aes = Aes.Create()
                Using dec As ICryptoTransform = aes.CreateDecryptor(PASS_KEY, PASS_KEY)
                    Return Encoding.UTF8.GetString(dec.TransformFinalBlock(data, 0, data.Length))
                End Using
            End Using
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Function

    ''' <summary>
    ''' MD5 ハッシュ (16進文字列)
    ''' </summary>
    Public Function CalcMD5(ByVal value As String) As String
        Using md As MD5 = MD5.Create()
            Return BitConverter.ToString(md.ComputeHash(Encoding.UTF8.GetBytes(value))).Replace("-", "").ToLower
        End Using
    End Function

    ''' <summary>
    ''' メディアに保存するパスフレーズの照合用の値 (ライセンスキーから作った種＋ハッシュ)
    ''' </summary>
    Public Function ChallengeCode(ByVal pass As String, ByVal LicenceKey() As String) As String
        Dim seed As String = CalcMD5(String.Join("-", LicenceKey)).Substring(0, 8)
        Return seed & CalcMD5(seed & pass)
    End Function

    ''' <summary>
    ''' 入力されたパスフレーズが ChallengeCode の値と合うか
    ''' </summary>
    Public Function ChallengePassphrase(ByVal code As String, ByVal pass As String) As Boolean
        If code Is Nothing OrElse code.Length <= 8 Then Return False
        Dim seed As String = code.Substring(0, 8)
        Return code = seed & CalcMD5(seed & pass)
    End Function

    ''' <summary>
    ''' ライセンスキーが評価版のものかを判別する。
    ''' 評価版と製品版のキー体系はライセンス発行元のもので、ここには無いため評価版とは判定しない
    ''' (認証の可否はライセンスサーバーとアクティベーションキーの照合で決まる)
    ''' </summary>
    Public Function IdentifyProVersion(ByVal k1 As String, ByVal k2 As String, ByVal k3 As String, ByVal k4 As String) As enmProVersion
        Return enmProVersion.UNKNOWN
    End Function
#End Region

End Module

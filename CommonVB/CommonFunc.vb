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
    ''' <summary>
    ''' Like TITLE_ERROR these are fields rather than constants, so they can be reassigned at
    ''' start-up; CheckDriveCanUse uses TITLE_ATTENTION.
    ''' </summary>
    Public TITLE_ATTENTION As String = "注意"
    Public TITLE_CONFIRM As String = "確認"
    Public TITLE_INFO As String = "情報"
    Public TITLE_WARNINIG As String = "警告"
    ''' <summary>バックアップ先 (RI\$AFS の下) のバックアップ元の種類ごとのフォルダ (enmRX77SourceType の順)</summary>
    Public ReadOnly FIX_DIR As String() = {"LD", "NP", "SP", "SF"}
    ''' <summary>シークレットフォルダーの一覧 (共有名・ニックネーム)</summary>
    Public _listSecretFolder As New List(Of typSecretFolderInfo)
    ''' <summary>ドライブ直下のシステムの回復用フォルダ (除外の一覧に出さない)</summary>
    Public ReadOnly SystemRecoveryFolder As New List(Of String)(New String() {"Recovery", "System Volume Information", "$Recycle.Bin", "Boot"})
#End Region

#Region "構造体"
    ''' <summary>シークレットフォルダーの情報</summary>
    Public Structure typSecretFolderInfo
        ''' <summary>
        ''' SetSecretFolderInfo fills these from columns 0, 2 and 3 of each line; the folder column
        ''' is not kept.
        ''' </summary>
        Public ShareName As String
        Public NickName As String
        Public Enabled As Boolean
    End Structure

    ''' <summary>シェルのファイル情報 (SHGetFileInfoW)</summary>
    <Runtime.InteropServices.StructLayout(Runtime.InteropServices.LayoutKind.Sequential, CharSet:=Runtime.InteropServices.CharSet.Unicode)>
    Public Structure SHFILEINFO
        ''' <summary>
        ''' Sequential layout with Unicode strings of 260 and 80 characters matches the block
        ''' SHGetFileInfoW writes, so field order and sizes must not change.
        ''' </summary>
        Public hIcon As IntPtr
        Public iIcon As Integer
        Public dwAttributes As Integer
        <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=260)> Public szDisplayName As String
        <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=80)> Public szTypeName As String
    End Structure
#End Region

#Region "列挙体"
    ''' <summary>バックアップ先メディアの種類 (009 は数値で保存する)</summary>
    Public Enum enmMediaType
        ''' <summary>
        ''' Stored as numbers, so existing members must keep their values; HDD and MediaType1 are
        ''' aliases of Local (1), and USBMemory and Unknown continue after WebDrive at 7 and 8.
        ''' </summary>
        bluRay = 0
        Local = 1
        CDROM = 2
        DVDROM = 3
        Network = 4
        ICCard = 5
        WebDrive = 6
        ''' <summary>設定ファイルの既定値</summary>
        MediaType1 = Local
        ' 008 初回設定ウィザードの呼び名 (ドライブの種類から)
        HDD = Local
        USBMemory = 7
        Unknown = 8
    End Enum

    ''' <summary>バックアップ元の種類</summary>
    Public Enum enmBackupKind
        ''' <summary>
        ''' Several aliases share numbers with unrelated names, e.g. Becky is 10 like BookMarks and
        ''' MicrosoftEdge is 14 like Registory, so a Select Case on either name matches both.
        ''' </summary>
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
        ''' <summary>どれでもない (ツリーの見出しなど)</summary>
        不明 = -1
        ' 001 の呼び名 (値が同じなので ToString はどちらの名前になるか決まらない。名前では比べないこと)
        デスクトップ = Desktop
        MyDocuments = Document
        ドキュメント = Document
        MyMusic = Music
        ミュージック = Music
        MyPictures = Pictures
        ピクチャ = Pictures
        ピクチャーズ = Pictures
        FOLDER_Pictures = Pictures
        MyVideos = Video
        ビデオ = Video
        OutlookExpress = Outlook_Express
        WindowsMail = ENCounter
        WindowsLiveMail = LiveMail
        Becky = BookMarks
        InternetExplore = InternetExplorer
        Firefox = Firefox3
        MicrosoftEdge = Registory
        シークレットフォルダー = StickyNote
        ''' <summary>フォルダから選んだもの (シークレットフォルダーの共有・自分の共有も含む)</summary>
        SecretFolder = Folder
        ShareFolder = Folder
        単一フォルダ = Folder
        フォルダから選択のインスタンスが複数 = Folder
        Others = 不明
        NotSelect = 不明
    End Enum

    ''' <summary>バックアップ方式 (XML の cycle 0～4)</summary>
    Public Enum enmBackupMode
        ''' <summary>
        ''' Compare by value: alias names do not follow the members they equal, e.g. MIRROR is 3
        ''' (CompressSave) while Mirroring is 0, and FULL is 0.
        ''' </summary>
        Mirroring = 0
        SaveInBackupgen = 1
        ReflectionManagementgen = 2
        CompressSave = 3
        ' 001 の呼び名 (0:リアルタイム 1:スケジュール 2:インターバル 3:シャットダウン 4:バックアップしない)
        FULL = Mirroring
        ミラーリング = Mirroring
        DIFFERENTIAL = SaveInBackupgen
        通常 = SaveInBackupgen
        ファイル = SaveInBackupgen
        Auto = SaveInBackupgen
        ''' <summary>シークレットフォルダーはスケジュールだけ</summary>
        SecretMode = SaveInBackupgen
        INCREMENTAL = ReflectionManagementgen
        世代 = ReflectionManagementgen
        MIRROR = CompressSave
        追加 = CompressSave
        ''' <summary>
        ''' NONE takes 4, the cycle value after the four modes, and bk_reject 5 lies outside the XML
        ''' range.
        ''' </summary>
        NONE = 4
        AllNotBackup = NONE
        ''' <summary>上位のフォルダの除外 (画面の中だけ)</summary>
        bk_reject = 5
    End Enum

    ''' <summary>スケジュールの種類 (clsSetting.SchduleMode)</summary>
    Public Enum enmScheduleMode
        None = 0
    End Enum

    ''' <summary>フォルダ単位のバックアップ種別 (009 は数値で保存する。004 はコンボの番号に使う)</summary>
    Public Enum enmBackupKindFolder
        ''' <summary>
        ''' Values overlap: 0 stands for NOT_DEFINE, File and Normal alike and 1 for
        ''' BACKUP_TO_SCHEDULE and Folder, so a stored 0 cannot tell undefined from realtime;
        ''' [Nothing] is bracketed because Nothing is a keyword.
        ''' </summary>
        [Nothing] = -1
        NOT_DEFINE = 0
        BACKUP_TO_SCHEDULE = 1
        ' 0:リアルタイム
        File = 0
        BackupFolder = 0
        Differencial = 0
        ' 1:スケジュール
        Folder = 1
        FolderSCHEDULE = 1
        BackupRootFolder = 1
        ' 2:バックアップしない
        NotBackup = 2
        FolderNONE = 2
        RejectFolder = 2
        ' 008 の呼び名 (Normal: ウィザードが作る既定のリアルタイム、Increase・U2_VaultBackup: スケジュール)
        Normal = 0
        Increase = 1
        U2_VaultBackup = 1
        ''' <summary>クラウド (この設定ファイルには現れない)</summary>
        Cloud = 3
    End Enum

    ''' <summary>バックアップ元の種類 (LD:ローカル NP:ネットワーク SP:他のPC SF:シークレットフォルダー)</summary>
    Public Enum enmRX77SourceType
        ''' <summary>
        ''' LD to SF are 0 to 3, the indexes of FIX_DIR; Nan is the -1 that Array.IndexOf returns
        ''' when a folder name is not found.
        ''' </summary>
        Nan = -1
        LD = 0
        NP = 1
        SP = 2
        SF = 3
        lcl = LD
        Network = NP
        SubPC = SP
        SFS = SF
        ' 008 の呼び名 (「&lt;共有名&gt;」は仮想ドライブ)
        eLocalPath = LD
        eVirtualDrive = NP
        ResourceTypeFolder = LD
    End Enum

    ''' <summary>リストア・削除の一覧の項目の種類 (一覧には数値で入る)</summary>
    Public Enum enmKindFileLOG
        FOLDER = 0
        FILE = 1
    End Enum

    ''' <summary>リストア・削除の一覧から読んだ項目の種類</summary>
    Public Enum enmRestoreType
        ''' <summary>
        ''' Folder and File match enmKindFileLOG's 0 and 1, so a value read from a list converts
        ''' directly; Error (2) and its alias Other cover anything else.
        ''' </summary>
        Folder = 0
        File = 1
        [Error] = 2
        Other = [Error]
    End Enum

    ''' <summary>ログ表示の種類: バックアップ (bk_) とリアルタイム・リストア (rt_)</summary>
    Public Enum enmLogMode
        ''' <summary>
        ''' All alias names reduce to two values, 0 for backup logs and 1 for realtime and restore
        ''' logs.
        ''' </summary>
        Bk = 0
        Rt = 1
        ' 008 の画面ごとの呼び名
        eBackupMode = Bk
        eRealTimeMode = Rt
        logBackupKind = Bk
        logRestoreKind = Rt
        Backup = Bk
        Restore = Rt
        modeBackup = Bk
        modeRestore = Rt
    End Enum

    ''' <summary>暗号鍵の作り方</summary>
    Public Enum enmRX77KeyType
        ''' <summary>パスフレーズから作る</summary>
        FixedKey = 0
        ''' <summary>
        ''' The only key type; DoDecryptPassphrase2 passes FixedKey to GetCryptKey.
        ''' </summary>
        RX77KeyTypeJustPW = FixedKey
    End Enum

    ''' <summary>サイズの表示単位</summary>
    Public Enum enmCalUnitType
        ''' <summary>KB 単位 (端数は切り上げ)</summary>
        KB = 0
        ''' <summary>バイト単位</summary>
        Size = 1
    End Enum

    ''' <summary>ライセンスキーの種類 (評価版のキーでは製品版にできない)</summary>
    Public Enum enmProVersion
        ''' <summary>
        ''' IdentifyProVersion returns UNKNOWN in every case, so TRIAL is never produced in this
        ''' module.
        ''' </summary>
        UNKNOWN = 0
        TRIAL = 1
    End Enum
#End Region

#Region "API"
    ''' <summary>簡易暗号化 (同じ呼び出しで元に戻る)。output には input.Length バイトを書き込む</summary>
    Public Declare Sub EzCrypt Lib "AirBackCommons.dll" (ByVal input As String, ByRef output As Byte)
    ''' <summary>パスフレーズから暗号鍵を作る。key には 16 バイトを書き込む</summary>
    Public Declare Sub GetCryptKey Lib "AirBackCommons.dll" (ByVal eType As enmRX77KeyType, ByVal pass As String, ByRef key As Byte)
    ''' <summary>バックアップ元の種類ごとのバックアップ先での基準フォルダを target に返す (Declare の String は Mono では ANSI で渡るため DllImport)</summary>
    <Runtime.InteropServices.DllImport("AirBackCommons.dll", CharSet:=Runtime.InteropServices.CharSet.Unicode)>
    Public Function RX77GetTargetBase(ByVal eType As enmRX77SourceType, ByVal folder As String, ByVal target As StringBuilder) As Boolean
    End Function
    ''' <summary>バックアップしたファイル一つを戻す (rx77Flags: bit0 暗号化、bit1 圧縮)</summary>
    Public Declare Unicode Function RX77Restore Lib "AirBackCommons.dll" (ByVal src As String, ByVal dst As String, ByVal progress As Integer, ByVal lpData As Integer,
                                                        ByVal pbCancel As Integer, ByVal copyFlags As Integer, ByVal rx77Flags As Integer, ByVal key() As Byte) As Boolean
    ''' <summary>
    ''' Unicode marshaling keeps the path and the SHFILEINFO strings wide; the shell fills psfi, and
    ''' cbFileInfo should be the marshaled size of SHFILEINFO.
    ''' </summary>
    <Runtime.InteropServices.DllImport("shell32.dll", CharSet:=Runtime.InteropServices.CharSet.Unicode)>
    Public Function SHGetFileInfoW(ByVal pszPath As String, ByVal dwFileAttributes As Integer, ByRef psfi As SHFILEINFO,
                                                        ByVal cbFileInfo As Integer, ByVal uFlags As Integer) As IntPtr
    End Function

    ''' <summary>
    ''' A Declare without Unicode marshals strings as ANSI, matching the LogonUserA entry point
    ''' named in the Alias.
    ''' </summary>
    Private Declare Function LogonUser Lib "advapi32.dll" Alias "LogonUserA" (ByVal lpszUsername As String, ByVal lpszDomain As String, ByVal lpszPassword As String,
                                                        ByVal dwLogonType As Integer, ByVal dwLogonProvider As Integer, ByRef phToken As IntPtr) As Boolean
    Private Declare Function CloseHandle Lib "kernel32.dll" (ByVal hObject As IntPtr) As Boolean
    ''' <summary>
    ''' Network logon (3) with the default provider (0) checks the credentials without an
    ''' interactive session.
    ''' </summary>
    Private Const LOGON32_LOGON_NETWORK As Integer = 3
    Private Const LOGON32_PROVIDER_DEFAULT As Integer = 0

    ''' <summary>
    ''' The A entry points match Declare's ANSI string marshaling; the value comes back in the
    ''' StringBuilder, up to nSize characters.
    ''' </summary>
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
        ' Nothing and "" come back unchanged and a trailing "/" also counts, e.g. "C:\a" becomes
        ' "C:\a\" while "/srv/x/" stays as it is.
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
        ' The check runs on a background thread so the caller waits at most timeout ms, e.g. 500
        ' ms against an unreachable share returns False after 500 ms; the thread may keep running,
        ' its late result is discarded, and it does not keep the process alive.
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
        ' Text after the first ">" is the path: "<3>D:\data" gives "D:\data"; values not starting
        ' with "<" are returned as they are.
        If value.StartsWith("<") AndAlso value.IndexOf(">") >= 0 Then
            Return value.Substring(value.IndexOf(">") + 1)
        End If
        Return value
    End Function

    ''' <summary>
    ''' ネットワークドライブ上のパスの UNC 名を返す。driveStr にはドライブ名(「Z:」)を返す
    ''' </summary>
    ''' <returns>UNC 名。ネットワークドライブでなければ ""</returns>
    Public Function GetUNCFromDrivePath(ByVal path As String, ByRef driveStr As String) As String
        driveStr = ""
        ' Only the drive letter and colon are taken, e.g. "Z:\a" gives driveStr "Z:"; both exits
        ' return "", so the UNC helpers below leave drive paths unchanged.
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
        ' A leading quote delimits the path: the text "C:\a b\x.exe" -v, quotes included, gives
        ' path C:\a b\x.exe and arg -v; without a closing quote everything after the opening quote
        ' is the path.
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
        ' Unquoted text is cut at the first space whose prefix is an existing file, e.g.
        ' "C:\Program Files\x.exe /s" skips "C:\Program" and stops after x.exe.
        While sp >= 0
            If File.Exists(s.Substring(0, sp)) Then Exit While
            sp = s.IndexOf(" ", sp + 1)
        End While
        ' When no prefix is a file and the whole text is not one either, the first space is used;
        ' when the whole text is a file it stays the path with no arguments.
        If sp < 0 AndAlso Not File.Exists(s) Then sp = s.IndexOf(" ")
        If sp < 0 Then
            path = s
        Else
            path = s.Substring(0, sp)
            arg = s.Substring(sp + 1).Trim
        End If
    End Sub

    ''' <summary>
    ''' このコンピュータの共有フォルダ (共有名→フォルダ)。
    ''' この環境では Samba の設定ファイル (環境変数 SMB_CONF_PATH、なければ /etc/samba/smb.conf) の共有 (path のある節) を返す
    ''' </summary>
    ''' <param name="isAll">False のときは「$」で終わる管理用の共有を除く</param>
    Public Function GetSharedResources(ByVal isAll As Boolean) As Dictionary(Of String, String)
        ' Share names are matched ignoring case; the environment variable wins over the default
        ' path, and a missing file gives an empty result.
        Dim dic As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim conf As String = If(Environment.GetEnvironmentVariable("SMB_CONF_PATH"), "/etc/samba/smb.conf")
        If Not File.Exists(conf) Then Return dic
        Dim section As String = ""
        For Each line As String In File.ReadAllLines(conf)
            Dim s As String = line.Trim
            If s.StartsWith("[") AndAlso s.EndsWith("]") Then
                ' Lines before the first section header, and those in [global], are never taken as
                ' shares.
                section = s.Substring(1, s.Length - 2).Trim
            ElseIf section <> "" AndAlso section.ToLower <> "global" AndAlso s.ToLower.StartsWith("path") AndAlso s.IndexOf("=") > 0 Then
                If isAll OrElse Not section.EndsWith("$") Then dic(section) = s.Substring(s.IndexOf("=") + 1).Trim
            End If
        Next
        Return dic
    End Function

    ''' <summary>
    ''' 共有のパス (\\コンピュータ\共有名\…) の共有名のフォルダを返す。共有のパスでなければそのパス (このコンピュータのフォルダ)、
    ''' 共有が見つからなければ ""
    ''' </summary>
    Public Function CallAPI_NetShareGetInfo(ByVal path As String) As String
        ' "\\host\docs\a" splits into host, docs and a, and only docs is looked up; the host name
        ' is not checked here, and "\\host" alone gives "".
        Dim parts() As String = path.TrimStart("\"c).Split("\"c)
        If Not path.StartsWith("\\") Then Return path
        If parts.Length < 2 Then Return ""
        Dim local As String = ""
        If GetSharedResources(True).TryGetValue(parts(1), local) Then Return local
        Return ""
    End Function

    ''' <summary>
    ''' アカウントでログオンできるか試す (スクリプトを別アカウントで実行する前のログインテスト)
    ''' </summary>
    Public Function CheckAnothoerAccount(ByVal domain As String, ByVal account As String, ByVal pass As String) As Boolean
        Dim token As IntPtr = IntPtr.Zero
        Try
            ' "." as the domain asks LogonUser for a local account.
            If domain = "" Then domain = "."
            Return LogonUser(account, domain, pass, LOGON32_LOGON_NETWORK, LOGON32_PROVIDER_DEFAULT, token)
        Catch ex As Exception
            Return False
        Finally
            ' The token is closed in Finally whether or not the logon succeeded; any exception,
            ' including a failure to load the API, returns False.
            If token <> IntPtr.Zero Then CloseHandle(token)
        End Try
    End Function

    ''' <summary>
    ''' アカウントでログオンできるか試す (pathTemp は呼び出し側の作業フォルダ。ログオンの確認には使わない)
    ''' </summary>
    Public Function CheckAnothoerAccount(ByVal pathTemp As String, ByVal domain As String, ByVal account As String, ByVal pass As String) As Boolean
        Return CheckAnothoerAccount(domain, account, pass)
    End Function

    ''' <summary>
    ''' 末尾の「\」を取る (「D:\」はそのまま)
    ''' </summary>
    Public Function ChangeWithoutEndOfYen(ByVal path As String) As String
        ' Only one trailing backslash is removed: "C:\a\" gives "C:\a", and "D:\" stays a root.
        If path.EndsWith("\") AndAlso Not path.EndsWith(":\") Then Return path.Substring(0, path.Length - 1)
        Return path
    End Function

    ''' <summary>
    ''' ネットワークドライブ上のパスを UNC にする。ネットワークドライブでなければそのまま
    ''' </summary>
    Public Function GetUNCFromFullPath(ByVal path As String) As String
        Dim drv As String = ""
        Dim unc As String = GetUNCFromDrivePath(path, drv)
        ' An empty UNC means no mapping and the path is kept; otherwise the drive prefix is
        ' replaced, e.g. the UNC followed by "\a" for "Z:\a".
        If unc = "" Then Return path
        Return unc & path.Substring(drv.Length)
    End Function

    ''' <summary>
    ''' ネットワークドライブ上のパスの UNC を unc に返す
    ''' </summary>
    ''' <returns>UNC にできた場合 True</returns>
    Public Function GetUNCPath(ByVal path As String, ByRef unc As String) As Boolean
        unc = GetUNCFromFullPath(path)
        ' True only when the result starts with "\\", which includes paths that were UNC already.
        Return unc.StartsWith("\\")
    End Function

    ''' <summary>
    ''' バックアップ元のパスをバックアップ先での相対パスにする
    ''' (「C:\a」→「C\a」、「\\pc\share\a」→「pc\share\a」、シークレットフォルダーの共有名「share」はそのまま)
    ''' </summary>
    Public Function ChangeShareToBackupPath(ByVal path As String) As String
        If path.StartsWith("\\") Then Return path.Substring(2)
        ' The colon is checked only at index 1, so "C:\a" becomes "C\a" while a share name with no
        ' colon passes through.
        If path.Length >= 2 AndAlso path(1) = ":"c Then Return path.Substring(0, 1) & path.Substring(2)
        Return path
    End Function

    ''' <summary>
    ''' 自分の共有のパス (\\コンピュータ\共有名\…) の表示名「共有&lt;共有名&gt;\…」
    ''' </summary>
    Public Function GetNameShareWithPath(ByVal unc As String) As String
        ' At most three parts keeps the remainder whole: "\\pc\docs\a\b" gives 共有<docs>\a\b with
        ' the computer name dropped, and "\\pc" alone is returned unchanged.
        Dim parts() As String = unc.TrimStart("\"c).Split(New Char() {"\"c}, 3)
        If parts.Length < 2 Then Return unc
        Return "共有<" & parts(1) & ">" & If(parts.Length > 2, "\" & parts(2), "")
    End Function

    ''' <summary>
    ''' シークレットフォルダーの共有名からニックネームを返す。一覧になければ共有名
    ''' </summary>
    Public Function GetNickNameFromShareName(ByVal share As String) As String
        For Each info As typSecretFolderInfo In _listSecretFolder
            ' Case-insensitive; if names repeat, the first entry in the list wins.
            If String.Compare(info.ShareName, share, True) = 0 Then Return info.NickName
        Next
        Return share
    End Function

    ''' <summary>
    ''' シークレットフォルダーのニックネームから共有名を返す。一覧になければニックネーム
    ''' </summary>
    Public Function GetShareNameFromNick(ByVal nick As String) As String
        For Each info As typSecretFolderInfo In _listSecretFolder
            If String.Compare(info.NickName, nick, True) = 0 Then Return info.ShareName
        Next
        Return nick
    End Function

    ''' <summary>
    ''' このコンピュータの共有フォルダの中のフォルダなら、その共有名を返す。共有の中でなければ ""
    ''' </summary>
    Public Function GetShareNameFromPath(ByVal path As String) As String
        For Each share As KeyValuePair(Of String, String) In GetSharedResources(False)
            ' Both sides get a trailing separator so a sibling with a longer name does not match:
            ' "/srv/docs2/x" becomes "/srv/docs2/x\" and does not start with "/srv/docs\". Shares
            ' ending in "$" are excluded, and the first match in dictionary order is returned.
            If AddFolderSlash(path).ToLower.StartsWith(AddFolderSlash(share.Value).ToLower) Then Return share.Key
        Next
        Return ""
    End Function

    ''' <summary>
    ''' 共有がシークレットフォルダーの共有 (リダイレクトされたフォルダ) か
    ''' </summary>
    Public Function CheckSecretFolderPath(ByVal path As String, ByVal share As String) As Boolean
        For Each info As typSecretFolderInfo In _listSecretFolder
            ' Only the share name decides, compared case-insensitively with the loaded
            ' secret-folder list.
            If String.Compare(info.ShareName, share, True) = 0 Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' このコンピュータの共有のパス (\\コンピュータ名\共有名\…) か
    ''' </summary>
    Public Function CheckOwnSharedPath(ByVal path As String) As Boolean
        Dim parts() As String = path.TrimStart("\"c).Split("\"c)
        If Not path.StartsWith("\\") OrElse parts.Length < 2 Then Return False
        If String.Compare(parts(0), Environment.MachineName, True) <> 0 AndAlso parts(0) <> "127.0.0.1" AndAlso parts(0).ToLower <> "localhost" Then Return False
        Return GetSharedResources(True).ContainsKey(parts(1))
    End Function

    ''' <summary>
    ''' 自分の共有のパスをフォルダのパスにする (isUNC には UNC だったかを返す)。それ以外はそのまま
    ''' </summary>
    Public Function ChangeUNCPathToRealPath(ByVal path As String, ByRef isUNC As Boolean) As String
        ' isUNC is True for any "\\" path, even one returned unchanged because it names another
        ' machine.
        isUNC = path.StartsWith("\\")
        If Not CheckOwnSharedPath(path) Then Return path
        Dim parts() As String = path.TrimStart("\"c).Split(New Char() {"\"c}, 3)
        ' The lookup cannot miss here because CheckOwnSharedPath just confirmed the share;
        ' "\\localhost\docs\a\b" becomes Path.Combine of the docs folder and "a\b".
        Dim local As String = GetSharedResources(True)(parts(1))
        Return If(parts.Length > 2, IO.Path.Combine(local, parts(2)), local)
    End Function

    ''' <summary>
    ''' ネットワークドライブ (「Z:」) の接続先。割り当てがなければ ""
    ''' </summary>
    Public Function GetRemotePath(ByVal drive As String) As String
        ' The drive letter output is discarded; the result is whatever GetUNCFromDrivePath
        ' returns.
        Return GetUNCFromDrivePath(drive, "")
    End Function

    ''' <summary>
    ''' シークレットフォルダー FS の設定データベース (CommonApplicationData\RI\SecretFolderFS\config\sffs.cfg) があるか
    ''' </summary>
    Public Function IsInstalledSfs() As Boolean
        Return File.Exists(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "RI\SecretFolderFS\config\sffs.cfg"))
    End Function

    ''' <summary>
    ''' シークレットフォルダー FS の共有フォルダーの一覧を読む。同じフォルダの GetShareFolderInfoFromSqlite.exe に
    ''' 一時ファイルへ書かせ (終了コード 1 が成功)、SetSecretFolderInfo で読む
    ''' </summary>
    ''' <param name="inFile">設定データベース ("" のときはプログラムの既定のもの)</param>
    Public Function GetSecretFolderInfo(ByRef list As List(Of typSecretFolderInfo), ByRef errTitle As String, ByVal inFile As String) As Boolean
        ' GetTempFileName creates an empty file for the helper to fill; Finally deletes it on
        ' every exit, failures included.
        Dim outFile As String = IO.Path.GetTempFileName
        Try
            Dim args As String = "-o """ & outFile & """"
            ' With an input file the arguments become -i "<cfg>" -o "<temp>"; without one the
            ' helper's default database is used.
            If inFile <> "" Then args = "-i """ & inFile & """ " & args
            Dim info As New ProcessStartInfo(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "GetShareFolderInfoFromSqlite.exe"), args)
            info.UseShellExecute = False
            info.CreateNoWindow = True
            Using p As Process = Process.Start(info)
                ' The wait has no timeout, so the caller blocks until the helper exits; any exit
                ' code other than 1 is failure.
                p.WaitForExit()
                If p.ExitCode <> 1 Then
                    errTitle = "シークレットフォルダーの情報を取得できませんでした。"
                    Return False
                End If
            End Using
            Return SetSecretFolderInfo(list, outFile, errTitle)
        Catch ex As Exception
            errTitle = ex.Message
            Return False
        Finally
            File.Delete(outFile)
        End Try
    End Function

    ''' <summary>
    ''' 共有フォルダーの一覧のファイル (GetShareFolderInfoFromSqlite.exe の出力、メディアのリストアツールには SFS.dat) を読む。
    ''' 1 行目はログフォルダ、2 行目から「ニックネーム TAB フォルダ TAB 共有名 TAB 1 (有効) または 9 (無効)」
    ''' </summary>
    Public Function SetSecretFolderInfo(ByRef list As List(Of typSecretFolderInfo), ByVal datPath As String, ByRef errTitle As String) As Boolean
        Try
            Dim lines() As String = File.ReadAllLines(datPath, Encoding.UTF8)
            ' The list is replaced with a new instance only after the file was read, so a read
            ' error leaves the caller's list untouched.
            list = New List(Of typSecretFolderInfo)
            ' Index 0 is the log-folder line; lines with fewer than four tab-separated columns are
            ' skipped, e.g. "Nick<TAB>/srv/x<TAB>sx<TAB>1" adds Nick/sx enabled, and 9 or any
            ' other value gives disabled.
            For i As Integer = 1 To lines.Length - 1
                Dim cols() As String = lines(i).Split(ControlChars.Tab)
                If cols.Length < 4 Then Continue For
                Dim info As New typSecretFolderInfo
                info.NickName = cols(0)
                info.ShareName = cols(2)
                info.Enabled = (cols(3) = "1")
                list.Add(info)
            Next
            Return True
        Catch ex As Exception
            errTitle = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' バックアップ先のフォルダ名 (LD/NP/SP/SF) からバックアップ元の種類を返す。どれでもなければ Nan
    ''' </summary>
    Public Function ChgRx77SourceType(ByVal dirName As String) As enmRX77SourceType
        ' Case-insensitive through ToUpper: "sf" gives 3 (SF) and an unknown name gives -1 (Nan).
        Return CType(Array.IndexOf(FIX_DIR, dirName.ToUpper), enmRX77SourceType)
    End Function

    ''' <summary>
    ''' バックアップ先に使えるフォルダか (CD/DVD と準備のできていないドライブは使えない)。使えなければ注意を出して False
    ''' </summary>
    Public Function CheckDriveCanUse(ByVal path As String) As Boolean
        Try
            ' Any exception, such as from a root DriveInfo cannot accept, falls through to the
            ' warning; only a usable drive returns True without a message.
            Dim drv As New DriveInfo(IO.Path.GetPathRoot(path))
            If drv.DriveType <> DriveType.CDRom AndAlso drv.DriveType <> DriveType.NoRootDirectory AndAlso drv.IsReady Then Return True
        Catch ex As Exception
        End Try
        MessageBox.Show("このドライブはバックアップ先に指定できません。[" & path & "]", TITLE_ATTENTION, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Return False
    End Function

    ''' <summary>
    ''' サービスをシステムアカウントで動かす設定か。プログラムの INI の [Service] を読み、
    ''' アカウント指定 (UseAccount=1) ならそのドメイン・アカウント・パスワード (EzCrypt を戻したもの) を返して False
    ''' </summary>
    Public Function IsSystemAccount(ByRef user As String, ByRef domain As String, ByRef pass As String) As Boolean
        Dim strName As String = IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath)
        Dim strIni As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "RI\" & strName & "\" & strName & ".ini")
        ' A missing INI or key reads as 0 and returns True with the outputs untouched.
        If ReadIntegerFromIni(strIni, "Service", "UseAccount", 0) <> 1 Then Return True
        domain = ReadStringFromIni(strIni, "Service", "Domain", "")
        user = ReadStringFromIni(strIni, "Service", "Account", "")
        pass = ReadStringFromIni(strIni, "Service", "Passwd", "")
        If pass <> "" Then
            ' Sized to the stored text's length because EzCrypt writes that many bytes; trailing
            ' NULs are trimmed from the decoded result.
            Dim buf(pass.Length - 1) As Byte
            EzCrypt(pass, buf(0))
            pass = Encoding.ASCII.GetString(buf).TrimEnd(Chr(0))
        End If
        Return False
    End Function

    ''' <summary>
    ''' UAC の仮想化で作られたプログラムの設定フォルダ (VirtualStore 内の写し) を消す
    ''' </summary>
    Public Sub DeleteVirtualStoreFiles()
        Try
            Dim strCommon As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
            ' The root is cut from CommonApplicationData, e.g. C:\ProgramData gives ProgramData,
            ' so the target is LocalApplicationData\VirtualStore\ProgramData\RI\<exe name>; it is
            ' deleted recursively and errors are ignored.
            Dim strDir As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "VirtualStore\" & strCommon.Substring(IO.Path.GetPathRoot(strCommon).Length) & "\RI\" & IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath))
            If Directory.Exists(strDir) Then Directory.Delete(strDir, True)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' プログラム (UI) の版「主.副.ビルド」と、withAgent のときはエージェント (同じフォルダの AirBackAgent.exe) の版。見つからなければ ""
    ''' </summary>
    Public Sub GetMeVersionWithAgent(ByRef uiVersion As String, ByRef agentVersion As String, ByVal withAgent As Boolean)
        Dim ver As Version = Reflection.Assembly.GetEntryAssembly.GetName.Version
        uiVersion = ver.Major & "." & ver.Minor & "." & ver.Build
        agentVersion = ""
        If withAgent Then
            Dim strAgent As String = IO.Path.Combine(IO.Path.GetDirectoryName(Application.ExecutablePath), "AirBackAgent.exe")
            If File.Exists(strAgent) Then
                ' GetAssemblyName reads the version from the file's metadata without loading the
                ' agent into this process.
                ver = Reflection.AssemblyName.GetAssemblyName(strAgent).Version
                agentVersion = ver.Major & "." & ver.Minor & "." & ver.Build
            End If
        End If
    End Sub

    Public Function Is64bitOS() As Boolean
        Return Environment.Is64BitOperatingSystem
    End Function
#End Region

#Region "画面"
    ''' <summary>
    ''' 画面の拡大率 (DPI) に合わせて分割位置を直す (分割位置は自動では拡大されない)
    ''' </summary>
    Public Sub ReadjustSplitContainerForDpi(ByVal sc As SplitContainer)
        Using g As Drawing.Graphics = sc.CreateGraphics
            ' Scaling is relative to 96 DPI, e.g. 200 at 144 DPI becomes 300; calling it twice on
            ' the same control scales twice.
            If g.DpiX <> 96 Then sc.SplitterDistance = CInt(sc.SplitterDistance * g.DpiX / 96)
        End Using
    End Sub
#End Region

#Region "一覧表示"
    ''' <summary>
    ''' ファイルを一覧の行 (名前・サイズ・種類・更新日時とアイコン) にして items の空いている先頭に入れる。
    ''' items が Nothing のときはフォルダのファイル数の大きさに取る (使わなかった分は呼び出し側で詰める)
    ''' </summary>
    ''' <returns>ファイルがない場合 False</returns>
    Public Function AddItemToListView(ByVal isChecked As Boolean, ByVal fullPath As String, ByVal lastWrite As Date,
                                      ByRef items() As ListViewItem, ByRef il As ImageList, ByRef listHandle As List(Of IntPtr)) As Boolean
        ' With items Nothing the array gets one slot per file in the folder; the row goes into the
        ' first empty slot, and a full array returns False.
        If items Is Nothing Then ReDim items(Directory.GetFiles(Path.GetDirectoryName(fullPath)).Length - 1)
        Dim idx As Integer = Array.IndexOf(items, Nothing)
        If Not File.Exists(fullPath) OrElse idx < 0 Then Return False
        Dim ext As String = Path.GetExtension(fullPath).ToLower
        ' One icon per extension is cached in il under the extension key, and each new icon handle
        ' is recorded in listHandle for the caller.
        If Not il.Images.ContainsKey(ext) Then
            Dim ico As Drawing.Icon = Drawing.Icon.ExtractAssociatedIcon(fullPath)
            il.Images.Add(ext, ico)
            listHandle.Add(ico.Handle)
        End If
        items(idx) = New ListViewItem(Path.GetFileName(fullPath), il.Images.IndexOfKey(ext))
        ' Name "1" marks a file row; AddItemToListView2 uses "0" for folders.
        items(idx).Name = "1"
        items(idx).Checked = isChecked
        ' Size goes through CnvUnit in KB rounded up, e.g. 1500 bytes shows "2 KB"; the type
        ' column reads "TXT ファイル" for ".txt".
        items(idx).SubItems.Add(CnvUnit(enmCalUnitType.KB, CULng(New FileInfo(fullPath).Length), 0)(0))
        items(idx).SubItems.Add(If(ext = "", "ファイル", ext.Substring(1).ToUpper & " ファイル"))
        items(idx).SubItems.Add(lastWrite.ToShortDateString & " " & lastWrite.ToShortTimeString)
        Return True
    End Function

    ''' <summary>
    ''' ファイルを一覧の行にして items の末尾に足す (items は一つずつ伸ばす)。cnt には行数を返す
    ''' </summary>
    ''' <returns>ファイルがない場合 False</returns>
    Public Function AddItemToListView(ByVal isChecked As Boolean, ByVal fullPath As String, ByVal lastWrite As Date,
                                      ByRef items() As ListViewItem, ByRef il As ImageList, ByRef listHandle As List(Of IntPtr), ByRef cnt As Integer) As Boolean
        If Not File.Exists(fullPath) Then Return False
        ' Grows by one slot, from Nothing to length 1 or from n to n+1; cnt becomes the new
        ' length, and the inner call fills the first empty slot, which is the new last one when
        ' earlier slots are full.
        ReDim Preserve items(If(items Is Nothing, 0, items.Length))
        cnt = items.Length
        Return AddItemToListView(isChecked, fullPath, lastWrite, items, il, listHandle)
    End Function

    ''' <summary>
    ''' フォルダまたはファイルを一覧の行にして items(cnt) に入れ、cnt を一つ進める。
    ''' Name はフォルダが "0"、ファイルが "1"。フォルダのアイコンは il のキー "" の空の画像 (なければ足す)
    ''' </summary>
    ''' <returns>フォルダもファイルもない場合 False</returns>
    Public Function AddItemToListView2(ByVal isChecked As Boolean, ByVal fullPath As String, ByVal lastWrite As Date,
                                       ByRef items() As ListViewItem, ByRef il As ImageList, ByRef listHandle As List(Of IntPtr), Optional ByRef cnt As Integer = 0) As Boolean
        ' items must already have room at index cnt; cnt advances only when a row was added, so it
        ' counts filled slots.
        If File.Exists(fullPath) Then
            ' A one-slot array makes the first overload write exactly this row, which is then
            ' copied into items(cnt).
            Dim one() As ListViewItem = {Nothing}
            If Not AddItemToListView(isChecked, fullPath, lastWrite, one, il, listHandle) Then Return False
            items(cnt) = one(0)
        ElseIf Directory.Exists(fullPath) Then
            ' Folders share a blank 16×16 image under key "", added once per image list, and their
            ' size column stays empty.
            If Not il.Images.ContainsKey("") Then il.Images.Add("", New Drawing.Bitmap(16, 16))
            items(cnt) = New ListViewItem(Path.GetFileName(fullPath), il.Images.IndexOfKey(""))
            items(cnt).Name = "0"
            items(cnt).Checked = isChecked
            items(cnt).SubItems.Add("")
            items(cnt).SubItems.Add("ファイル フォルダー")
            items(cnt).SubItems.Add(lastWrite.ToShortDateString & " " & lastWrite.ToShortTimeString)
        Else
            Return False
        End If
        cnt += 1
        Return True
    End Function

    ''' <summary>
    ''' バイト数を表示用の文字列にする。(0) が value、(1) が value2
    ''' </summary>
    Public Function CnvUnit(ByVal eType As enmCalUnitType, ByVal value As ULong, ByVal value2 As ULong) As String()
        If eType = enmCalUnitType.KB Then
            ' VB's / divides as floating point before Ceiling, so 1 byte shows "1 KB", 0 shows "0
            ' KB" and 1,048,576 bytes shows "1,024 KB".
            Return New String() {Format(Math.Ceiling(value / 1024), "#,0") & " KB", Format(Math.Ceiling(value2 / 1024), "#,0") & " KB"}
        End If
        Return New String() {Format(value, "#,0"), Format(value2, "#,0")}
    End Function
#End Region

#Region "INIファイル"
    ''' <summary>
    ''' INIファイルから文字列を読む。ファイルがなければ既定値
    ''' </summary>
    Public Function ReadStringFromIni(ByVal IniFile As String, ByVal SectionName As String, ByVal KeyName As String, Optional ByVal DefaultVal As String = "") As String
        Try
            If Not File.Exists(IniFile) Then Return DefaultVal
            ' A 1024-character buffer, so longer values come back cut short; a missing file
            ' returns the default without calling the API, and errors are rethrown as
            ' ApplicationException with the method name.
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
        ' The default is passed as text, so a missing key parses to it; a non-numeric value such
        ' as "abc" also gives the default.
        If Integer.TryParse(ReadStringFromIni(IniFile, SectionName, KeyName, DefaultVal.ToString), value) Then Return value
        Return DefaultVal
    End Function

    ''' <summary>
    ''' INIファイルへ書き込む
    ''' </summary>
    ''' <returns>書き込めた場合にTrue</returns>
    Public Function WriteToIni(ByVal IniFile As String, ByVal SectionName As String, ByVal KeyName As String, ByVal value As String) As Boolean
        Try
            ' Returns the API's own result; an exception becomes False.
            Return WritePrivateProfileString(SectionName, KeyName, value, IniFile)
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region "パスフレーズ"
    ''' <summary>
    ''' An MD5 digest is 16 bytes, so AES takes it as a 128-bit key, and the same bytes also serve
    ''' as the IV, which is why equal passphrases encrypt to equal text.
    ''' </summary>
    Private ReadOnly PASS_KEY As Byte() = MD5.Create().ComputeHash(Encoding.ASCII.GetBytes("CommonVB.CommonFunc.Passphrase"))

    ''' <summary>
    ''' パスフレーズを保存用に暗号化する (16進文字列。同じ入力は同じ結果)
    ''' </summary>
    Public Function DoEncryptPassphrase(ByVal pass As String) As String
        Using aes As Aes = Aes.Create()
            ' Default AES settings (CBC with PKCS7 padding) apply, so output is whole 16-byte
            ' blocks: a 5-byte passphrase gives 16 bytes, 32 hex characters, and a 16-byte one
            ' gives 32 bytes, 64 characters.
            Using enc As ICryptoTransform = aes.CreateEncryptor(PASS_KEY, PASS_KEY)
                Dim data As Byte() = Encoding.UTF8.GetBytes(pass)
                ' BitConverter gives dash-separated pairs; removing the dashes leaves uppercase
                ' hex, two characters per byte.
                Return BitConverter.ToString(enc.TransformFinalBlock(data, 0, data.Length)).Replace("-", "")
            End Using
        End Using
    End Function

    ''' <summary>
    ''' DoEncryptPassphrase の逆。空なら ""、暗号化したパスフレーズの長さ (16 バイト単位) でない値 (メディアに書く照合用の値) も ""
    ''' </summary>
    Public Function DoDecryptPassphrase(ByVal pass As String) As String
        ' A ChallengeCode value is 40 characters, not a multiple of 32, so it yields "" here
        ' instead of an exception.
        If pass Is Nothing OrElse pass = "" OrElse pass.Length Mod 32 <> 0 Then Return ""
        Try
            ' Two hex characters per byte, so 64 characters give 32 bytes; bad hex or padding
            ' throws and is rethrown as ApplicationException.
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
    ''' 保存用に暗号化したパスフレーズから暗号鍵 (16 バイト) を作る
    ''' </summary>
    Public Function DoDecryptPassphrase2(ByVal pass As String) As Byte()
        Dim key(15) As Byte
        ' GetCryptKey writes its 16 bytes into key starting at key(0).
        GetCryptKey(enmRX77KeyType.FixedKey, DoDecryptPassphrase(pass), key(0))
        Return key
    End Function

    ''' <summary>
    ''' MD5 ハッシュ (16進文字列)
    ''' </summary>
    Public Function CalcMD5(ByVal value As String) As String
        Using md As MD5 = MD5.Create()
            ' Lowercase, 32 characters, hashed from the UTF-8 bytes of value.
            Return BitConverter.ToString(md.ComputeHash(Encoding.UTF8.GetBytes(value))).Replace("-", "").ToLower
        End Using
    End Function

    ''' <summary>
    ''' メディアに保存するパスフレーズの照合用の値 (ライセンスキーから作った種＋ハッシュ)
    ''' </summary>
    Public Function ChallengeCode(ByVal pass As String, ByVal LicenceKey() As String) As String
        ' The seed is the first 8 hex characters of the hash of the key parts joined by "-", the
        ' same form as the stored License value; the result is 8 + 32 = 40 characters.
        Dim seed As String = CalcMD5(String.Join("-", LicenceKey)).Substring(0, 8)
        Return seed & CalcMD5(seed & pass)
    End Function

    ''' <summary>
    ''' 入力されたパスフレーズが ChallengeCode の値と合うか
    ''' </summary>
    Public Function ChallengePassphrase(ByVal code As String, ByVal pass As String) As Boolean
        ' The seed is read back from the code itself, so checking needs no license key; codes of 8
        ' characters or fewer are rejected, and the comparison is case-sensitive, matching
        ' CalcMD5's lowercase output.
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

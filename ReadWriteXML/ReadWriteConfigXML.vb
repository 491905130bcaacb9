' Converts the backup settings XML file to and from an object model and back again. The model has
' three layers. clsSettingMain holds the global options plus one clsSeparateFile per destination.
' An array of clsSeparateSettings, one per destination, holds that destination's clsSetting tasks.
' The constructor fills shared paths and a shared mode, and every Initialize reads them, so an
' instance has to be built before any settings object is initialized. Read parses the file, seeds
' the standard user folders for non-server editions and merges tasks whose source repeats within a
' destination. If anything was merged, Read calls Write to save the result. Write mirrors Read's
' element names and value encodings, and comma and pipe helpers turn lists and schedules into
' text.
Imports System.IO
Imports System.Windows.Forms
Imports CommonVB

Partial Public Class ReadWriteConfigXML

    'コンストラクタでクラスmainに値を渡す際のモード指定用
    Public Enum enmMode As Integer
        ''' <summary>
        ''' Each value doubles as the edition number kept in the file, because
        ''' clsSettingMain.Initialize stores CUShort of the mode in Edition. Read and Write treat
        ''' editions ForFS, LBFileBackup3Server and PlusServer (1, 5 and 8) as server editions.
        ''' </summary>
        ForPC = 0
        ForFS = 1
        ForMSSQL = 2
        ForMail = 3
        Personal = 4
        LBFileBackup3Server = 5
        Cloud = 6
        PCPlus = 7
        PlusServer = 8
        FB4Pro = 9
        ''' <summary>
        ''' Passing UNKNOWN to clsSettingMain.Initialize means "keep the shared mode": Edition is
        ''' then taken from the shared _eMode instead of the argument.
        ''' </summary>
        UNKNOWN = 9999
        ' 読むだけの場合 (どの版の設定も読めるよう、ファイルの版に合わせて標準フォルダーを用意する)
        READ_ONLY = 10000
        ' 006 の呼び名 (PC・サーバーどちらの版の設定も読み、メディアへ書く)
        BothConfig2xml = READ_ONLY
        ' 001 の呼び名
        PC = ForPC
        FS = ForFS
    End Enum

    '*****************************************************************************************
    '　設定ファイルクラス(mainとSub)
    '*****************************************************************************************
    Public Class clsSettingMain
        ''' <summary>
        ''' Highest log number issued so far. Write passes it to ReEditLogPrefix, which numbers
        ''' blank task prefixes upward from it and stores the new maximum back here.
        ''' </summary>
        Public MaxLogNo As Integer
        ''' <summary>
        ''' Holds an enmMode number. Read sets _isTypeFS from this value when it sees the edition
        ''' element, and Compare with isMediaCheck looks only at this field.
        ''' </summary>
        Public Edition As UShort                                'Edition
        Public LogLevel As UShort                               'ログレベル設定（0:利用しない、1:エラー、2:エラー＋警告、3:全て）
        Public LogSaveDays As UInteger                            'ログファイル保存日数
        Public CompareOption As UShort                       '復元時等の比較ファイル
        Public ExceptHideFile As Boolean                        '隠しファイル除外有無（False：利用しない、True：利用する）
        Public GenFreeProceed As Boolean                        '世代保存でディスク容量不足時を継続するかどうか(False:中止、True:継続）
        Public BackupSpeed As UShort                            'バックアップスピードの設定値を保存（初期値=3）、専ら、ミラーリングで発生する大容量ファイルコピー時のコントロール用
        Public BackupSpeedAC As UShort                   'PCの電気がACの時のバックアップスピード設定値を保存（初期値=2）
        Public backupACSchedule As Boolean                      'AC電源での定期バックアップ実行（False:無効、True:有効）
        Public backupACFirstAct As UShort                  'AC電源での定期バックアップで初回実行までの時間(5-30分)
        Public backupACFromPreviousEnd As UShort                       'AC電源での定期バックアップで前回終了からの経過時間後の実行
        Public backupACScheduleWeekday As UShort                                    'AC電源での定期バックアップ実行曜日（0:全て、1:平日月～金、ビット設定で曜日指定）
        Public backupACScheduleTime As String                      'AC電源での定期バックアップ実行時間（hh:mm:00）
        Public periodicDelete As Boolean                       '定期削除（0:無効、1: 有効）
        Public periodicDeleteWeekday As UShort                                  '定期削除実行曜日（0:全て、1:平日月～金、ビット設定で曜日指定）
        Public periodicDeleteTime As String                      '定期削除実行時間（hh:mm:00）
        Public trackingDriveLetter As UShort            '監視中のドライブコード'
        ''' <summary>
        ''' Lower-cased file-name patterns. Initialize fills it from the shared _RejectFiles list,
        ''' and Read's exceptExt element replaces the whole list.
        ''' </summary>
        Public ExceptExt As List(Of String)                     '除外拡張子格納用
        Public ExceptFolder As List(Of String)                  '除外フォルダー名格納用
        ''' <summary>
        ''' One entry per backup element, in the same order as the clsSeparateSettings array that
        ''' Read returns. MakeBackupElement looks up entry Index and falls back to defaults when the
        ''' list is shorter.
        ''' </summary>
        Public tSeparateFile As List(Of clsSeparateFile)        '共通設定クラス格納変数
        Public IsDebug As Boolean                                '仮バックアップ動作を行うかどうか
        Public TotalUpdate As Integer

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Resets every field to its default and rebuilds the two exclusion lists. The lists depend
        ''' on the shared _SetPath, _LogPath and _RejectFiles, so the constructor has to have run
        ''' first for the paths to be included.
        ''' </summary>
        Public Sub Initialize(Optional ByVal eMode As enmMode = enmMode.UNKNOWN)

            MaxLogNo = 0
            ' Only a mode other than UNKNOWN changes the shared _eMode. That shared value also
            ' decides later clsSeparateSettings seeding and later UNKNOWN initializations, so this
            ' call affects every settings object created afterwards.
            If eMode = enmMode.UNKNOWN Then
                Edition = CUShort(_eMode)
            Else
                Edition = CUShort(eMode)
                _eMode = eMode
            End If
            LogLevel = 3
            LogSaveDays = 30
            CompareOption = 1
            ExceptHideFile = True
            GenFreeProceed = False
            BackupSpeed = 3
            BackupSpeedAC = 2
            backupACSchedule = False
            backupACFirstAct = 5
            backupACFromPreviousEnd = 24
            backupACScheduleWeekday = 0
            backupACScheduleTime = "00:00"
            periodicDelete = False
            periodicDeleteWeekday = 0
            periodicDeleteTime = "00:00"
            trackingDriveLetter = 1
            ExceptExt = New List(Of String)
            ExceptFolder = New List(Of String)
            tSeparateFile = New List(Of clsSeparateFile)
            IsDebug = False
            TotalUpdate = 0

            ' Every default folder entry is lower-cased, which AddRejectFolder relies on because
            ' it compares entries against a lower-cased path.
            ExceptFolder.Add(Environment.GetEnvironmentVariable("windir").ToLower)
            ExceptFolder.Add(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles).ToLower)
            If CommonFunc.Is64bitOS() Then
                ' In a 32-bit process on a 64-bit OS, ProgramFiles returns the "(x86)" folder, and
                ' removing the suffix adds the native folder. In a 64-bit process there is no
                ' suffix, and this repeats the previous entry.
                ExceptFolder.Add(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles).ToLower.Replace(" (x86)", ""))
            End If
            ExceptFolder.Add(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory).ToLower, CommonFunc.RESTORE_RI.ToLower))
            ' _SetPath and _LogPath were lower-cased by the constructor and stay empty until one
            ' is built. Empty values are skipped so that no blank folder entry is added.
            If ReadWriteConfigXML._SetPath <> "" Then
                ExceptFolder.Add(ReadWriteConfigXML._SetPath)
            End If
            If ReadWriteConfigXML._LogPath <> "" Then
                ExceptFolder.Add(ReadWriteConfigXML._LogPath)
            End If

            ' Copies each shared reject pattern in lower case. The shared array itself is never
            ' changed.
            For i As Integer = 0 To ReadWriteConfigXML._RejectFiles.Length - 1
                ExceptExt.Add(ReadWriteConfigXML._RejectFiles(i).ToLower)
            Next

        End Sub

        'Initializeした後、セパレートファイル設定値と拒否フォルダのみ初期化する
        Public Sub InitOnlySepareteFileAndRejectFolder()

            ' Only ExceptFolder is rebuilt, using the same entries as Initialize. ExceptExt,
            ' tSeparateFile and every scalar field keep their current values.
            ExceptFolder.Clear()
            ExceptFolder.Add(Environment.GetEnvironmentVariable("windir").ToLower)
            ExceptFolder.Add(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles).ToLower)
            If CommonFunc.Is64bitOS() Then
                ExceptFolder.Add(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles).ToLower.Replace(" (x86)", ""))
            End If
            ExceptFolder.Add(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory).ToLower, CommonFunc.RESTORE_RI.ToLower))
            If ReadWriteConfigXML._SetPath <> "" Then
                ExceptFolder.Add(ReadWriteConfigXML._SetPath)
            End If
            If ReadWriteConfigXML._LogPath <> "" Then
                ExceptFolder.Add(ReadWriteConfigXML._LogPath)
            End If

        End Sub

        'mainの仮バックアップ実施中にmainの拒否フォルダに追加が発生した場合に該当パスをフォルダ拒否リストに追加する
        'actの前にmainのACTへの反映を行う
        Public Sub AddRejectFolder(ByVal path As String)

            ' The duplicate check lower-cases only the incoming path. An entry read from the file
            ' in mixed case therefore does not match, and the path is added a second time in lower
            ' case.
            For i As Integer = 0 To Me.ExceptFolder.Count - 1
                If ExceptFolder(i) = path.ToLower Then Exit Sub
            Next
            ExceptFolder.Add(path.ToLower)
        End Sub

        '複製初期化を行う
        Public Function CloneCopy() As clsSettingMain
            ' Initializing with UNKNOWN keeps the shared mode unchanged. Each field is then
            ' overwritten from this instance, so the defaults set by Initialize do not survive in
            ' the copy.
            Dim tRtnSeting As New clsSettingMain
            tRtnSeting.Initialize(enmMode.UNKNOWN)
            tRtnSeting.MaxLogNo = MaxLogNo
            tRtnSeting.Edition = Edition
            tRtnSeting.LogLevel = LogLevel
            tRtnSeting.LogSaveDays = LogSaveDays
            tRtnSeting.CompareOption = CompareOption
            tRtnSeting.ExceptHideFile = ExceptHideFile
            tRtnSeting.GenFreeProceed = GenFreeProceed
            tRtnSeting.BackupSpeed = BackupSpeed
            tRtnSeting.BackupSpeedAC = BackupSpeedAC
            tRtnSeting.backupACSchedule = backupACSchedule
            tRtnSeting.backupACFirstAct = backupACFirstAct
            tRtnSeting.backupACFromPreviousEnd = backupACFromPreviousEnd
            tRtnSeting.backupACScheduleWeekday = backupACScheduleWeekday
            tRtnSeting.backupACScheduleTime = backupACScheduleTime
            tRtnSeting.periodicDelete = periodicDelete
            tRtnSeting.periodicDeleteWeekday = periodicDeleteWeekday
            tRtnSeting.periodicDeleteTime = periodicDeleteTime
            tRtnSeting.trackingDriveLetter = trackingDriveLetter
            ' The three lists were just filled with defaults by Initialize and must be emptied
            ' before copying. Otherwise the clone would hold the defaults followed by this
            ' instance's items.
            tRtnSeting.ExceptExt.Clear()
            tRtnSeting.ExceptFolder.Clear()
            tRtnSeting.tSeparateFile.Clear()
            tRtnSeting.ExceptExt.InsertRange(0, ExceptExt)
            tRtnSeting.ExceptFolder.InsertRange(0, ExceptFolder)
            ' The list is new, but it holds the same clsSeparateFile objects, so changing a
            ' destination record through the clone also changes it in the original.
            tRtnSeting.tSeparateFile.InsertRange(0, tSeparateFile)
            tRtnSeting.IsDebug = IsDebug
            tRtnSeting.TotalUpdate = TotalUpdate
            Return tRtnSeting
        End Function

        '共通設定クラスにクラス追加
        Public Sub AddSeparateFile(ByVal tPara As clsSeparateFile)
            ' Read calls this once per backup element, even when the element has no dst data. That
            ' keeps index j here aligned with destination j in the separate-settings array.
            tSeparateFile.Add(tPara)
        End Sub

        '共通設定クラスをクラスから削除
        Public Sub DelSeparateFile(ByVal Index As Integer)
            ' RemoveAt throws ArgumentOutOfRangeException for an index outside the list. Removing
            ' one entry shifts the later entries, so the matching clsSeparateSettings element has
            ' to be removed as well to keep the pairing.
            tSeparateFile.RemoveAt(Index)
        End Sub

        '一致比較を行う
        Public Function Compare(ByVal tComp As clsSettingMain, Optional ByVal isMediaCheck As Boolean = False) As Boolean
            ' The media check compares only Edition and returns at once, so none of the checks
            ' below run in that mode.
            If isMediaCheck = True Then
                If tComp.Edition <> Edition Then Return False
                Return True
            End If

            If tComp.MaxLogNo <> MaxLogNo Then Return False
            If tComp.Edition <> Edition Then Return False
            If tComp.LogLevel <> LogLevel Then Return False
            If tComp.LogSaveDays <> LogSaveDays Then Return False
            If tComp.CompareOption <> CompareOption Then Return False
            If tComp.ExceptHideFile <> ExceptHideFile Then Return False
            If tComp.GenFreeProceed <> GenFreeProceed Then Return False
            If tComp.BackupSpeed <> BackupSpeed Then Return False
            If tComp.BackupSpeedAC <> BackupSpeedAC Then Return False
            If tComp.backupACSchedule <> backupACSchedule Then Return False
            If tComp.backupACFirstAct <> backupACFirstAct Then Return False
            If tComp.backupACFromPreviousEnd <> backupACFromPreviousEnd Then Return False
            If tComp.backupACScheduleWeekday <> backupACScheduleWeekday Then Return False
            If tComp.backupACScheduleTime <> backupACScheduleTime Then Return False
            If tComp.periodicDelete <> periodicDelete Then Return False
            If tComp.periodicDeleteWeekday <> periodicDeleteWeekday Then Return False
            If tComp.periodicDeleteTime <> periodicDeleteTime Then Return False
            If tComp.trackingDriveLetter <> trackingDriveLetter Then Return False
            ' Lists are equal only with the same count and the same items in the same order. For
            ' example, {"a","b"} against {"b","a"} returns False.
            If tComp.ExceptExt.Count <> ExceptExt.Count Then Return False
            For i As Integer = 0 To tComp.ExceptExt.Count - 1
                If tComp.ExceptExt(i) <> ExceptExt(i) Then Return False
            Next
            If tComp.ExceptFolder.Count <> ExceptFolder.Count Then Return False
            For i As Integer = 0 To tComp.ExceptFolder.Count - 1
                If tComp.ExceptFolder(i) <> ExceptFolder(i) Then Return False
            Next

            If isMediaCheck = True Then Return True

            If tComp.tSeparateFile.Count <> tSeparateFile.Count Then Return False
            For i As Integer = 0 To tComp.tSeparateFile.Count - 1
                ' Each destination record is compared through its own Compare, in list order.
                If tComp.tSeparateFile(i).Compare(tSeparateFile(i)) = False Then Return False
            Next

            If tComp.IsDebug <> IsDebug Then Return False
            If tComp.TotalUpdate <> TotalUpdate Then Return False

            Return True

        End Function

    End Class


    '*****************************************************************************************
    '　セパレートファイルクラス(mainとSub)
    '*****************************************************************************************
    Public Class clsSeparateFile
        ''' <summary>
        ''' Empty for local media, or "!root!" after Initialize for WebDrive. Read fills it from the
        ''' dst element, and Write leaves the element out when the value is empty.
        ''' </summary>
        Public Dst As String                    '転送先（ex. "1:")
        Public Enable As Boolean                '使用可能かどうか
        Public Cloud As Boolean                 'クラウド転送するかどうか
        Public Compress As Boolean              '圧縮するかどうか
        Public Crypt As Boolean                 '暗号化するかどうか
        Public CryptPhrase As String            '暗号化のパスフレーズ

        Public Sub New()

        End Sub

        '初期化を行う
        Public Sub Initialize(Optional ByVal mediaType As CommonFunc.enmMediaType = CommonFunc.enmMediaType.Local)
            ' Only WebDrive media gets a preset destination and the cloud flag. Every other media
            ' type starts with an empty Dst and Cloud off.
            If mediaType = CommonFunc.enmMediaType.WebDrive Then
                Me.Dst = "!root!"
                Me.Cloud = True
            Else
                Me.Dst = ""
                Me.Cloud = False
            End If
            Me.Enable = True
            Me.Compress = False
            Me.Crypt = False
            Me.CryptPhrase = ""
        End Sub

        '複製初期化を行う
        Public Function CloneCopy() As clsSeparateFile
            ' Initialize() runs with the default Local media, but all six fields are overwritten
            ' right after, so the copy matches the original whatever its media type.
            Dim tRtnSepa As New clsSeparateFile
            tRtnSepa.Initialize()
            tRtnSepa.Dst = Me.Dst
            tRtnSepa.Enable = Me.Enable
            tRtnSepa.Cloud = Me.Cloud
            tRtnSepa.Compress = Me.Compress
            tRtnSepa.Crypt = Me.Crypt
            tRtnSepa.CryptPhrase = Me.CryptPhrase
            Return tRtnSepa
        End Function

        '一致比較を行う
        Public Function Compare(ByVal tComp As clsSeparateFile) As Boolean
            ' All six fields, including the passphrase, have to match for the records to count as
            ' equal.
            If tComp.Dst <> Me.Dst Then Return False
            If tComp.Enable <> Me.Enable Then Return False
            If tComp.Cloud <> Me.Cloud Then Return False
            If tComp.Compress <> Me.Compress Then Return False
            If tComp.Crypt <> Me.Crypt Then Return False
            If tComp.CryptPhrase <> Me.CryptPhrase Then Return False
            Return True
        End Function


    End Class

    '*****************************************************************************************
    '　クラスセパレートファイルクラス格納用クラス(mainとSub)
    '*****************************************************************************************
    Public Class clsSeparateSettings
        ''' <summary>
        ''' Initialize sets this to the running assembly's file version. Read then overwrites it
        ''' with the file's fileversion element when one is present.
        ''' </summary>
        Public FileVersion As String                            'ファイルバージョン
        Public SeparateUpdate As Integer                        'IgnoreSeparateで選択下ソース母艦
        Public MediaType As CommonFunc.enmMediaType                                     'LD,CD,DVD
        ''' <summary>
        ''' Ordered task list for this destination. For non-server modes, Initialize places Desktop,
        ''' Document, Music, Pictures and Video at indexes 0 to 4, the positions that GetKindIndex
        ''' returns.
        ''' </summary>
        Public tSetting As List(Of clsSetting)                  'クラス格納変数


        Public Sub New()

        End Sub


        ''' <summary>
        ''' 初期化を行う
        ''' </summary>
        Public Sub Initialize(ByVal eMode As enmMode)
            ' Initialize stores its argument in the shared _eMode. A later
            ' clsSettingMain.Initialize(UNKNOWN) or CloneCopy therefore sees this mode.
            _eMode = eMode
            ' Requires a file-backed assembly, because GetVersionInfo reads the version resource
            ' of the file at the Location path.
            Dim ver As FileVersionInfo = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location)
            FileVersion = ver.FileVersion.ToString
            SeparateUpdate = 0
            MediaType = CommonFunc.enmMediaType.Local
            tSetting = New List(Of clsSetting)

            ' Server-edition modes get an empty task list. Every other mode, READ_ONLY included,
            ' gets the five standard folder tasks.
            If _eMode <> enmMode.ForFS And _eMode <> enmMode.LBFileBackup3Server And _eMode <> enmMode.PlusServer Then   '20131106
                'デフォルト設定値の初期化
                Dim tTmpSet As New clsSetting
                ' A single temporary task is re-initialized for each kind and then cloned, so each
                ' list entry is its own object. Initialize clears BackupObject, so it has to be
                ' set after each Initialize call.
                tTmpSet.Initialize(CommonFunc.enmBackupKind.Desktop, False)
                tTmpSet.BackupObject = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)    '*****20130725修正
                tTmpSet.logPrefix = ""                                                                          '20140115
                tSetting.Add(tTmpSet.CloneCopy)

                tTmpSet.Initialize(CommonFunc.enmBackupKind.Document, False)
                tTmpSet.BackupObject = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                tTmpSet.logPrefix = ""                                                                          '20140115
                tSetting.Add(tTmpSet.CloneCopy)

                tTmpSet.Initialize(CommonFunc.enmBackupKind.Music, False)
                tTmpSet.BackupObject = Environment.GetFolderPath(Environment.SpecialFolder.MyMusic)                 '共有の音楽は除外
                tTmpSet.logPrefix = ""                                                                          '20140115
                tSetting.Add(tTmpSet.CloneCopy)

                tTmpSet.Initialize(CommonFunc.enmBackupKind.Pictures, False)
                tTmpSet.BackupObject = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)          '共有の画像は除外
                tTmpSet.logPrefix = ""                                                                          '20140115
                tSetting.Add(tTmpSet.CloneCopy)

                tTmpSet.Initialize(CommonFunc.enmBackupKind.Video, False)
                tTmpSet.BackupObject = Path.Combine(Path.GetDirectoryName(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)), "videos")   'ビデオの取得がないので手動で設定
                tTmpSet.logPrefix = ""                                                                          '20140115
                tSetting.Add(tTmpSet.CloneCopy)

            End If


        End Sub


        '複製初期化を行う
        Public Function CloneCopy() As clsSeparateSettings
            ' Initialize(_eMode) seeds the default tasks, which the Clear below removes. Its only
            ' lasting effects are a new task list and a rewrite of the shared mode with its
            ' current value.
            Dim tRtnSepSet As New clsSeparateSettings
            tRtnSepSet.Initialize(_eMode)
            With tRtnSepSet
                .FileVersion = Me.FileVersion
                .SeparateUpdate = Me.SeparateUpdate
                .MediaType = Me.MediaType
                .tSetting.Clear()
                If Me.tSetting IsNot Nothing Then
                    ' The copied list holds the same clsSetting objects as this instance, so
                    ' changing a task through the clone also changes the original's task.
                    .tSetting.InsertRange(0, Me.tSetting)
                End If
            End With

            Return tRtnSepSet
        End Function

        ''' <summary>
        ''' Appends without any duplicate check. Read's merge logic is what keeps a source from
        ''' appearing twice.
        ''' </summary>
        Public Sub AddSetting(ByVal tPara As clsSetting)
            tSetting.Add(tPara)
        End Sub

        '設定内容をクラスから削除
        Public Sub DelSetting(ByVal Index As Integer)
            tSetting.RemoveAt(Index)
        End Sub
        ''' <summary>
        ''' Matches the key against the enum name of BackupKind (for example "Desktop"). Only the
        ''' first match is removed, and an unknown key removes nothing.
        ''' </summary>
        Public Sub DelSetting(ByVal key As String)
            For i As Integer = 0 To Me.tSetting.Count - 1
                If key = tSetting(i).BackupKind.ToString Then
                    tSetting.RemoveAt(i)
                    Exit Sub
                End If
            Next
        End Sub

        '一致比較を行う
        Public Function Compare(ByVal tComp As clsSeparateSettings, Optional ByVal isMediaCheck As Boolean = False) As Boolean

            ' The media check compares only MediaType. The task loop below therefore always runs
            ' with isMediaCheck False.
            If isMediaCheck = True Then
                If tComp.MediaType <> MediaType Then Return False
                Return True
            End If

            If tComp.SeparateUpdate <> SeparateUpdate Then Return False
            If tComp.MediaType <> MediaType Then Return False
            If tComp.tSetting.Count <> tSetting.Count Then Return False

            For i As Integer = 0 To tComp.tSetting.Count - 1
                ' Tasks are compared by position, so the same tasks in a different order count as
                ' a difference.
                If Not tComp.tSetting(i).Compare(tSetting(i), isMediaCheck) Then Return False
            Next

            Return True

        End Function

    End Class

    '*****************************************************************************************
    '　設定内容クラス（클래스 설정 클래스 ）
    '*****************************************************************************************
    Public Class clsSetting
        ''' <summary>
        ''' Initialize sets this to the inverse of its isChild argument. It is only copied and
        ''' compared here.
        ''' </summary>
        Public isParent As Boolean
        Public logPrefixParent As String
        'Common
        Public BackupKind As CommonFunc.enmBackupKind
        Public IsDoAct As Boolean                                   'これ実行するかどうか
        Public BackupObject As String                                 '対象
        Public myShare As Boolean
        Public isNetworkDrive As Boolean                            '追加20160220
        Public kindSfs As UShort
        ''' <summary>
        ''' Read resets it to empty when it handles src and then takes the logfilePrefix element.
        ''' ReEditLogPrefix fills blanks with a zero-padded number, such as "00013".
        ''' </summary>
        Public logPrefix As String                                  'ログ番号設定 20140127

        Public IsRejectTrash As Boolean
        Public RejectFolder As List(Of String)                        '拒否フォルダー
        Public RejectFile As List(Of String)                        '拒否ファイル

        Public BackupMode As CommonFunc.enmBackupMode                                      '* Backup mode.
        Public BackupInterval As Integer                            '* Backup interval.
        Public SaveGeneration As Integer                            '世代保存数
        Public DeleteMode As UShort     '世代あふれた削除モード(0=可、1=不可、2=あふれた分だけ)
        Public IgnoreSyncGenDelete As UShort     '同期で変更・削除された項目を無視して世代管理するかどうか
        Public SchduleMode As Integer        'スケジュール選択時のモード：0：スケジュールなし、1: 一週間、2：一ヶ月
        ''' <summary>
        ''' Seven lists, indexes 0 to 6, each holding the time strings for that day index exactly as
        ''' they appear in the schedule text between "/" and the next "|".
        ''' </summary>
        Public DayOfWeek() As List(Of String)                  '*バックアップする曜日 日に入 2013.1.8
        '-------------------------------------------------
        Public scriptDomain As String                               '//ドメイン情報
        Public scriptUser As String                                 '//ユーザID
        Public scriptPassword As String                             '//パスワード
        Public scriptPrePath As String                              '//前処理バッチ
        Public scriptPreParam As String                             '//前処理バッチパラメータ
        Public scriptPostPath As String                             '後処理バッチ
        Public scriptPostParam As String                            '//後処理バッチパラメータ

        '//Compress/**************************
        Public IsCompress As Boolean                                '### Is Compress
        '//**************************Compress/

        '//Encryption/***********************
        Public IsEncryption As Boolean                              '### Is Encryption
        ''' <summary>
        ''' Read fills this per task only for server editions. Other editions keep the phrase on the
        ''' destination's clsSeparateFile.
        ''' </summary>
        Public PassPhrase As String                                 '### The passphrase (maximum of 256 characters)
        '//***********************Encryption/

        '//VSS/*****************************
        Public IsVSS As Boolean                                     '### Is VSS
        '//*****************************VSS/

        ''' <summary>kindSfs の値 (0 のほかは 1:シークレットフォルダーの共有 2:「SFS」フォルダ)</summary>
        Public Enum Sfs As UShort
            OFF = 0
        End Enum

        Public Sub New()
        End Sub

        'クラスの初期化
        Public Sub Initialize(ByVal eBackupKind As CommonFunc.enmBackupKind, Optional ByVal isChild As Boolean = False)
            ' Every field is reset, so a task reused for another kind carries no earlier values.
            ' Read relies on this when it calls Initialize on src.
            isParent = Not (isChild)
            logPrefixParent = ""
            BackupKind = eBackupKind
            IsDoAct = False
            BackupObject = ""
            myShare = False
            isNetworkDrive = False
            kindSfs = 0
            logPrefix = ""                                  'ログ番号設定 20140127

            IsRejectTrash = True
            RejectFolder = New List(Of String)
            RejectFile = New List(Of String)
            ' Only GoogleChrome tasks start with preset reject folders and files. Every other kind
            ' starts with empty lists.
            If BackupKind = CommonFunc.enmBackupKind.GoogleChrome Then
                RejectFolder.AddRange(New String() {"Cache", "Application"})
                RejectFile.AddRange(New String() {"Current Session", "Current Tabs", "LOCK"})
            End If
            ' Mail, browser, bookmark and registry kinds use ReflectionManagementgen and take
            ' their own enum name as BackupObject. Every other kind, folders included, starts with
            ' Mirroring and an empty object.
            Select Case BackupKind
                Case CommonFunc.enmBackupKind.Outlook_Express, CommonFunc.enmBackupKind.Outlook, CommonFunc.enmBackupKind.Thunderbird, CommonFunc.enmBackupKind.ENCounter, CommonFunc.enmBackupKind.LiveMail, CommonFunc.enmBackupKind.BookMarks, CommonFunc.enmBackupKind.Registory, CommonFunc.enmBackupKind.InternetExplorer, CommonFunc.enmBackupKind.GoogleChrome, CommonFunc.enmBackupKind.Firefox3
                    BackupMode = CommonFunc.enmBackupMode.ReflectionManagementgen
                    BackupObject = eBackupKind.ToString
                Case Else
                    BackupMode = CommonFunc.enmBackupMode.Mirroring
            End Select

            BackupInterval = 3
            SaveGeneration = 3                                  '世代保存数
            DeleteMode = 1                                      'default = 1
            IgnoreSyncGenDelete = 0                             'デフォルトは0:同期で変更・削除された項目を無視しない
            '----------------------------------------------------------------------------------------------------------
            SchduleMode = CommonFunc.enmScheduleMode.None
            ' ReDim DayOfWeek(6) gives seven elements, and each one needs its own new list,
            ' because ReDim leaves array elements as Nothing.
            ReDim DayOfWeek(6)                                   '* Backup run Day
            For li_Cnt As Integer = 0 To DayOfWeek.Length - 1
                DayOfWeek(li_Cnt) = New List(Of String)
            Next
            '---------------------------------------------------------------------------------------------------------- 終わり

            '//Script/***************************
            scriptDomain = ""                                   '### The Scriptdomain
            scriptUser = ""                                     '### The Scriptuser
            scriptPassword = ""                                 '### The Scriptpassword

            scriptPrePath = ""                                  '### The Scriptprepath
            scriptPreParam = ""                                 '### The Scriptparam
            scriptPostPath = ""
            scriptPostParam = ""
            '//***************************Script/

            '//Compress/************************
            IsCompress = False                                  '### Is Compress
            '//************************Compress/

            '//Encryption/**********************
            IsEncryption = False                                '### Is Encryption
            PassPhrase = ""                                     '### The passphrase (maximum of 256 characters)
            '//**********************Encryption/

            '//VSS//****************************
            IsVSS = False
            '//****************************VSS//

        End Sub

        '複製初期化を行う
        Public Function CloneCopy() As clsSetting
            ' The copy is first initialized with the same kind and then overwritten field by
            ' field, so nothing depends on the kind-specific defaults.
            Dim tRtnSetting As New clsSetting
            tRtnSetting.Initialize(BackupKind, False)
            With tRtnSetting
                .isParent = Me.isParent
                .logPrefixParent = Me.logPrefixParent
                .BackupKind = Me.BackupKind
                .IsDoAct = Me.IsDoAct
                .BackupObject = Me.BackupObject
                .myShare = Me.myShare
                .isNetworkDrive = Me.isNetworkDrive
                .kindSfs = Me.kindSfs
                .logPrefix = Me.logPrefix                                  'ログ番号設定 20140128
                .IsRejectTrash = Me.IsRejectTrash
                ' Initialize may have added GoogleChrome defaults, so both lists are cleared
                ' before the source's items are inserted. The copy gets new lists holding the same
                ' strings.
                .RejectFolder.Clear()
                .RejectFile.Clear()
                .RejectFolder.InsertRange(0, Me.RejectFolder)
                .RejectFile.InsertRange(0, Me.RejectFile)
                .BackupMode = Me.BackupMode
                .BackupInterval = Me.BackupInterval
                .SaveGeneration = Me.SaveGeneration
                .DeleteMode = Me.DeleteMode
                .IgnoreSyncGenDelete = Me.IgnoreSyncGenDelete
                .SchduleMode = Me.SchduleMode
                ' Loops over this instance's upper bound and writes into the seven lists that
                ' Initialize created in the copy.
                For i As Integer = 0 To UBound(Me.DayOfWeek)         '20130312追加（配列の初期化）
                    .DayOfWeek(i).Clear()
                    .DayOfWeek(i).InsertRange(0, Me.DayOfWeek(i))
                Next

                '//Script/*******************
                .scriptDomain = Me.scriptDomain
                .scriptUser = Me.scriptUser
                .scriptPassword = Me.scriptPassword
                .scriptPrePath = Me.scriptPrePath
                .scriptPreParam = Me.scriptPreParam
                .scriptPostPath = Me.scriptPostPath
                .scriptPostParam = Me.scriptPostParam
                '//*******************Script/

                '//Compress/****************
                .IsCompress = Me.IsCompress
                '//****************Compress/

                '//Encryption/**************
                .IsEncryption = Me.IsEncryption
                .PassPhrase = Me.PassPhrase
                '//**************Encryption/

                '//VSS//********************
                .IsVSS = Me.IsVSS
                '//********************VSS//

            End With

            Return tRtnSetting

        End Function

        '設定内容の比較を行う
        Public Function Compare(ByVal tComp As clsSetting, Optional ByVal isMediaCheck As Boolean = False) As Boolean
            ' The media check compares only the compression and encryption flags.
            If isMediaCheck = True Then
                If tComp.IsCompress <> IsCompress Then Return False
                If tComp.IsEncryption <> IsEncryption Then Return False
                Return True
            End If
            ' myShare, isNetworkDrive, kindSfs and logPrefix are not compared, so tasks that
            ' differ only in these fields compare as equal.
            If tComp.isParent <> isParent Then Return False
            If tComp.logPrefixParent <> logPrefixParent Then Return False
            If tComp.BackupKind <> BackupKind Then Return False
            If tComp.IsDoAct <> IsDoAct Then Return False
            If tComp.BackupObject <> BackupObject Then Return False
            If tComp.IsRejectTrash <> IsRejectTrash Then Return False
            If tComp.RejectFolder.Count <> RejectFolder.Count Then Return False
            For i As Integer = 0 To tComp.RejectFolder.Count - 1
                If tComp.RejectFolder(i) <> RejectFolder(i) Then Return False
            Next
            If tComp.RejectFile.Count <> RejectFile.Count Then Return False
            For i As Integer = 0 To tComp.RejectFile.Count - 1
                If tComp.RejectFile(i) <> RejectFile(i) Then Return False
            Next
            If tComp.BackupMode <> BackupMode Then Return False
            If tComp.BackupInterval <> BackupInterval Then Return False
            If tComp.SaveGeneration <> SaveGeneration Then Return False
            If tComp.DeleteMode <> DeleteMode Then Return False
            If tComp.IgnoreSyncGenDelete <> IgnoreSyncGenDelete Then Return False
            If tComp.SchduleMode <> SchduleMode Then Return False
            If tComp.DayOfWeek.Length <> DayOfWeek.Length Then Return False
            ' The number of times per day and the times themselves are compared in order.
            For i As Integer = 0 To tComp.DayOfWeek.Length - 1
                If tComp.DayOfWeek(i).Count <> DayOfWeek(i).Count Then Return False
                For j As Integer = 0 To tComp.DayOfWeek(i).Count - 1
                    If tComp.DayOfWeek(i)(j) <> DayOfWeek(i)(j) Then Return False
                Next
            Next

            '//Script/**************************************************************
            If tComp.scriptDomain <> scriptDomain Then Return False
            If tComp.scriptUser <> scriptUser Then Return False
            If tComp.scriptPassword <> scriptPassword Then Return False
            If tComp.scriptPrePath <> scriptPrePath Then Return False
            If tComp.scriptPreParam <> scriptPreParam Then Return False
            If tComp.scriptPostPath <> scriptPostPath Then Return False
            If tComp.scriptPostParam <> scriptPostParam Then Return False
            '//**************************************************************Script/

            '//Compress/************************************************************
            If tComp.IsCompress <> IsCompress Then Return False
            '//************************************************************Compress/

            '//Encryption/**********************************************************
            If tComp.IsEncryption <> IsEncryption Then Return False
            If tComp.PassPhrase <> PassPhrase Then Return False
            '//**********************************************************Encryption/

            '//VSS/*****************************************************************
            If tComp.IsVSS <> IsVSS Then Return False
            '//*****************************************************************VSS/

            Return True

        End Function

    End Class

    ''' <summary>
    ''' Set in Read from the edition of the file being read; each Read starts it at False.
    ''' </summary>
    Private _isTypeFS As Boolean = False

    'コンストラクタ
    Public Sub New(ByVal SetPath As String, ByVal LogPath As String, ByVal eMode As enmMode, ByVal _logObj As AccessLog.AccessLog)
        ' The paths are stored lower-cased in shared fields, which all instances and the nested
        ' settings classes read. The last instance constructed decides their values.
        _SetPath = SetPath.ToLower
        _LogPath = LogPath.ToLower
        _eMode = eMode
        _Log = _logObj
    End Sub

    '* ライセンスキー受け渡して、すべて設定されてある場合のみプロパティに保存するメソッド
    Public WriteOnly Property LicenceKey() As String()
        Set(ByVal value As String())
            ' The key is replaced only by an array of at least four items whose first four are all
            ' non-empty. Any other value leaves the previous key in place.
            If value IsNot Nothing AndAlso value.Length >= 4 Then
                If Not (value(0) = "" Or value(1) = "" Or value(2) = "" Or value(3) = "") Then
                    _LicenceKey = value
                End If
            End If
        End Set
    End Property


    '*****************************************************************************************
    'メンバー変数
    '*****************************************************************************************
    Private _LicenceKey As String() = New String() {"", "", "", ""}
    Private _Log As AccessLog.AccessLog = Nothing

    ''' <summary>
    ''' Default lower-cased exclusion patterns that Initialize copies into clsSettingMain.ExceptExt.
    ''' </summary>
    Private Shared _RejectFiles As String() = New String() {"*.lnk", "~$*.*", "~*.tmp", "*.laccdb", "*.ldb", "*.part", "~lock.*.od?#", "~tmp*.*", "ppt*.tmp"}
    Private Shared _SetPath As String = ""
    Private Shared _LogPath As String = ""
    ''' <summary>
    ''' Starts as ForPC. It changes whenever the constructor, clsSettingMain.Initialize with a known
    ''' mode, or clsSeparateSettings.Initialize runs.
    ''' </summary>
    Private Shared _eMode As enmMode = ReadWriteConfigXML.enmMode.ForPC

    ''' <summary>
    ''' XMLデータを読み込み、クラスに設定を保存する
    ''' </summary>
    Public Function Read(ByVal SettingPath As String, ByRef tSettingMain As clsSettingMain, ByRef tSettingsSeparate() As clsSeparateSettings, ByRef errMsg As String, Optional ByVal IsReadSeparate As Boolean = True) As Boolean

        ' Any exception raised while reading, such as malformed XML, an empty element that the
        ' code reads without a check, or a number out of range, ends in the Catch, which shows a
        ' message box and returns False.
        Try

            Dim IsUpdated As Boolean = False             'いかにバックアップ元設定データに重複部分があった場合の設定ファイルの更新が必要かどうか
            ' The flag is shared with Write's callers through the instance. It is reset here so
            ' that one file's edition does not carry over to the next Read.
            _isTypeFS = False
            Dim hasDefaultTasks As Boolean = False         '標準フォルダーの設定が用意されているか (セパレート毎)

            Dim tRtnSettingMain As New clsSettingMain               'main初期化(두 클래스에서 같은 파일을 쓰는데 구분을 어떻게 할까 )
            Dim tRtnSeparateFile As New clsSeparateFile
            Dim tRtnSettingsSeparate() As clsSeparateSettings = Nothing   '戻り値用セパレート設定

            ' With no argument, Initialize keeps the shared mode, so the default Edition is the
            ' mode from the constructor or from the last Initialize call.
            tRtnSettingMain.Initialize()

            Dim setPath As String = Path.Combine(SettingPath, "AirBackFS.xml")
            'XMLファイルの取得
            If File.Exists(setPath) = False Then
                errMsg = "設定ファイルがない：" & Path.Combine(SettingPath, "AirBackFS.xml")
                Return False
            End If
            Dim xmlDocument As New Xml.XmlDocument
            xmlDocument.Load(setPath)

            Dim xmlElement As Xml.XmlElement = xmlDocument.DocumentElement
            If xmlElement Is Nothing Then
                Return False
            End If


            Dim xmlListSetting As Xml.XmlNodeList '* XmlNodeList 
            Dim xmlListSeparate As Xml.XmlNodeList

            'バックアップ設定(메인과 서브의 설정타입이 다른것 같은데)）
            xmlListSetting = xmlElement.GetElementsByTagName("setting")
            ' Every setting element is processed in document order, so a repeated child overwrites
            ' the value before it. Unlike the task loop, most cases read FirstChild.Value without
            ' a check, so an empty element ends Read through the Catch.
            For Each eleItem As Xml.XmlElement In xmlListSetting
                For Each eleChildItem As Xml.XmlElement In eleItem
                    Select Case eleChildItem.Name
                        Case "edition"
                            tRtnSettingMain.Edition = CUShort(eleChildItem.FirstChild.Value)
                            ' Editions 1, 5 and 8 mark the file as a server file. This flag
                            ' decides how crypt, compress, cryptPhrase and script elements are
                            ' read, and whether seeding is skipped in READ_ONLY mode.
                            If tRtnSettingMain.Edition = enmMode.ForFS Or tRtnSettingMain.Edition = enmMode.LBFileBackup3Server Or tRtnSettingMain.Edition = enmMode.PlusServer Then
                                _isTypeFS = True
                            End If
                        Case "maxLogNo"
                            tRtnSettingMain.MaxLogNo = CInt(eleChildItem.FirstChild.Value)
                        Case "loglevel"
                            tRtnSettingMain.LogLevel = CUShort(eleChildItem.FirstChild.Value)
                        Case "logsavedays"
                            ' LogSaveDays is a UInteger, but the value goes through CUShort, so
                            ' anything above 65535 throws and makes Read return False.
                            tRtnSettingMain.LogSaveDays = CUShort(eleChildItem.FirstChild.Value)
                        Case "compareOption"
                            tRtnSettingMain.CompareOption = CUShort(eleChildItem.FirstChild.Value)
                        Case "exceptHidefile"
                            tRtnSettingMain.ExceptHideFile = ChangeStrToBool(eleChildItem.FirstChild.Value)
                        Case "exceptExt"
                            If eleChildItem.FirstChild IsNot Nothing Then
                                ' DivideData clears the list first, so the file's list replaces
                                ' the system-folder and pattern defaults from Initialize instead
                                ' of adding to them.
                                DivideData(eleChildItem.FirstChild.Value, tRtnSettingMain.ExceptExt)    '20130726
                            End If
                        Case "exceptFolder"
                            If eleChildItem.FirstChild IsNot Nothing Then
                                DivideData(eleChildItem.FirstChild.Value, tRtnSettingMain.ExceptFolder)  '20130726
                            End If
                        Case "genFreeProceed"
                            ' The file stores the opposite meaning, so "0" is read as True, and
                            ' Write inverts the value again when it saves.
                            tRtnSettingMain.GenFreeProceed = Not (ChangeStrToBool(eleChildItem.FirstChild.Value))  '反転(0：継続、１：中止）
                        Case "backupSpeed"
                            tRtnSettingMain.BackupSpeed = CUShort(eleChildItem.FirstChild.Value)
                        Case "backupSpeedAC"                                    '20130219追加
                            tRtnSettingMain.BackupSpeedAC = CUShort(eleChildItem.FirstChild.Value)
                        Case "backupACSchedule"                         '20130709追加
                            ' Only the exact text "0" turns the schedule off. Any other text,
                            ' including "false", turns it on.
                            If eleChildItem.FirstChild.Value.ToString = "0" Then
                                tRtnSettingMain.backupACSchedule = False
                            Else
                                tRtnSettingMain.backupACSchedule = True
                            End If
                        Case "backupACFirstAct"                         '20130709追加
                            tRtnSettingMain.backupACFirstAct = CUShort(eleChildItem.FirstChild.Value)
                        Case "backupACFromPreviousEnd"                  '20130709追加
                            tRtnSettingMain.backupACFromPreviousEnd = CUShort(eleChildItem.FirstChild.Value)
                        Case "backupACScheduleWeekday"                  '20130709追加
                            If eleChildItem.FirstChild IsNot Nothing Then
                                tRtnSettingMain.backupACScheduleWeekday = CUShort(eleChildItem.FirstChild.Value)
                            End If
                        Case "backupACScheduleTime"                     '20130709追加
                            If eleChildItem.FirstChild IsNot Nothing Then
                                tRtnSettingMain.backupACScheduleTime = eleChildItem.FirstChild.Value.ToString
                            End If
                        Case "periodicDelete"                         '20130709追加
                            If eleChildItem.FirstChild.Value.ToString = "0" Then
                                tRtnSettingMain.periodicDelete = False
                            Else
                                tRtnSettingMain.periodicDelete = True
                            End If
                        Case "periodicDeleteWeekday"                  '20130709追加
                            If eleChildItem.FirstChild IsNot Nothing Then
                                tRtnSettingMain.periodicDeleteWeekday = CUShort(eleChildItem.FirstChild.Value)
                            End If
                        Case "periodicDeleteTime"                     '20130709追加
                            If eleChildItem.FirstChild IsNot Nothing Then
                                tRtnSettingMain.periodicDeleteTime = eleChildItem.FirstChild.Value.ToString
                            End If
                        Case "trackingDriveLetter"
                            tRtnSettingMain.trackingDriveLetter = CUShort(eleChildItem.FirstChild.Value)
                        Case "debug"
                            tRtnSettingMain.IsDebug = ChangeStrToBool(eleChildItem.FirstChild.Value)
                        Case "totalupdate"
                            tRtnSettingMain.TotalUpdate = CInt(eleChildItem.FirstChild.Value)
                    End Select
                Next
            Next

            '個別バックアップ設定一覧（백업 실행 설정 클래스）　（Subにて利用）
            xmlListSeparate = xmlElement.GetElementsByTagName("backup")     'セパレート設定分終了まで繰り返し
            ' One pass per backup element. Each pass builds one clsSeparateSettings and one
            ' clsSeparateFile, and the two share the same index.
            For li_cnt As Integer = 0 To xmlListSeparate.Count - 1      '20160121 xmlListSetting.Count - 1から変更

                'セパレート格納用セパレート設定初期化（共通設定はバックアップ設定が無くても作っておく）（스파레이트접속용 스파레이트설정 초기화 (공통설정은 여기에))
                If tRtnSettingsSeparate Is Nothing Then                 '１回目はReDimしない（1번째에서 복수로하지 말것）
                    ' The first pass creates a one-element array, and each later pass grows it by
                    ' one. For example, length 1 becomes upper bound 1, which is length 2.
                    ReDim tRtnSettingsSeparate(0)
                Else
                    ReDim Preserve tRtnSettingsSeparate(tRtnSettingsSeparate.Length)
                End If
                'セパレートファイルの初期化(スパレート 초기화)
                tRtnSettingsSeparate(tRtnSettingsSeparate.Length - 1) = New clsSeparateSettings
                ' Seeds the standard folder entries for non-server editions; the DT to MV tasks
                ' below overwrite them.
                ' 読むだけの場合はファイルの版に合わせる (サーバー版のファイルには標準フォルダーを用意しない)
                tRtnSettingsSeparate(tRtnSettingsSeparate.Length - 1).Initialize(If(_eMode = enmMode.READ_ONLY AndAlso _isTypeFS, enmMode.ForFS, _eMode))
                ' True only when the standard folders were seeded. The DT, MD, MM, MP and MV cases
                ' below then copy and replace the seeded entries by index instead of adding new
                ' ones.
                hasDefaultTasks = tRtnSettingsSeparate(tRtnSettingsSeparate.Length - 1).tSetting.Count > 0
                tRtnSeparateFile = New clsSeparateFile
                ' A fresh destination record for each backup element. The crypt, compress and
                ' cryptPhrase cases may write into it, for non-server files, while its tasks are
                ' being read.
                tRtnSeparateFile.Initialize()

                'セパレート設定ノード取得(設定ノードを取得)
                Dim xmlNoodSeparate As Xml.XmlElement = xmlListSeparate.Item(li_cnt)
                ' Children are handled in document order. dst, enable, cloud, mediatype,
                ' fileversion and separateUpdate each set a destination-level value, and task
                ' elements add tasks.
                For Each xmlNoodSepSub As Xml.XmlNode In xmlNoodSeparate    'セパレート設定

                    Select Case xmlNoodSepSub.Name
                        Case "dst"                               '共通クラスに移行
                            ' An empty dst element has no FirstChild and throws. Write never
                            ' writes an empty dst, so a file written by Write keeps the empty
                            ' default instead.
                            tRtnSeparateFile.Dst = xmlNoodSepSub.FirstChild.Value
                        Case "enable"                           '共通クラスに移行
                            If xmlNoodSepSub.FirstChild.Value.ToString = "1" Then
                                tRtnSeparateFile.Enable = True
                            Else
                                tRtnSeparateFile.Enable = False
                            End If
                        Case "cloud"
                            If xmlNoodSepSub.FirstChild.Value.ToString = "1" Then
                                tRtnSeparateFile.Cloud = True
                            Else
                                tRtnSeparateFile.Cloud = False
                            End If

                        Case "mediatype"
                            'media type
                            Select Case CUShort(xmlNoodSepSub.FirstChild.Value)
                                Case 0
                                    tRtnSettingsSeparate(tRtnSettingsSeparate.Length - 1).MediaType = CommonFunc.enmMediaType.bluRay
                                Case 1
                                    tRtnSettingsSeparate(tRtnSettingsSeparate.Length - 1).MediaType = CommonFunc.enmMediaType.Local
                                Case 2
                                    tRtnSettingsSeparate(tRtnSettingsSeparate.Length - 1).MediaType = CommonFunc.enmMediaType.CDROM
                                Case 3
                                    tRtnSettingsSeparate(tRtnSettingsSeparate.Length - 1).MediaType = CommonFunc.enmMediaType.DVDROM
                                Case 4
                                    tRtnSettingsSeparate(tRtnSettingsSeparate.Length - 1).MediaType = CommonFunc.enmMediaType.Network
                                Case 5
                                    tRtnSettingsSeparate(tRtnSettingsSeparate.Length - 1).MediaType = CommonFunc.enmMediaType.ICCard
                                Case 6
                                    tRtnSettingsSeparate(tRtnSettingsSeparate.Length - 1).MediaType = CommonFunc.enmMediaType.WebDrive
                            End Select
                        Case "fileversion"
                            tRtnSettingsSeparate(tRtnSettingsSeparate.Length - 1).FileVersion = xmlNoodSepSub.FirstChild.Value
                        Case "separateUpdate"
                            tRtnSettingsSeparate(tRtnSettingsSeparate.Length - 1).SeparateUpdate = CInt(xmlNoodSepSub.FirstChild.Value)

                        ' The first child that is neither one of the names above nor task stops
                        ' reading this backup element. Its later tasks are skipped, but the
                        ' destination record is still added after the loop.
                        Case Else
                            'task以外のノードはセパレート設定の読み込みを終了する
                            If xmlNoodSepSub.Name <> "task" Then Exit For

                            'セパレート設定１レコード分　初期化（セパレート設定分終了まで繰り返し）　→　ソース毎の設定ループ
                            Dim targetType As String = ""                         'DT、MD、MM、MP、MV、OE、OL、TB、WM、WL、BK、IE・・・

                            ' The new task is left unset until src is read. Any element placed
                            ' before src is therefore lost when src re-initializes or replaces the
                            ' task.
                            Dim task As New clsSetting


                            For Each eleChildItem As Xml.XmlElement In xmlNoodSepSub   'taskグループ内ループ（src、cycle、logfilePrefixなどが含まれている）

                                ' Unlike the setting loop, empty task children are skipped, so a
                                ' missing value leaves the default from the src-based
                                ' initialization.
                                If eleChildItem.FirstChild IsNot Nothing Then

                                    Select Case eleChildItem.Name   'taskグループ内の項目

                                        Case "src"
                                            ' src has to be the first child of a task, because
                                            ' both branches below reset the task.
                                            ' MakeBackupElement always writes src first.
                                            targetType = eleChildItem.FirstChild.Value

                                            Select Case targetType          'taskグループ内のsrcの内容チェック
                                                Case "DT", "MD", "MM", "MP", "MV"   'デスクトップ、マイドキュメント、マイミュージック、マイピクチャー、マイビデオ
                                                    If hasDefaultTasks Then
                                                        ' A standard folder starts from a copy of its seeded
                                                        ' entry, so values that the file does not list keep
                                                        ' the seeded defaults.
                                                        task = tRtnSettingsSeparate(tRtnSettingsSeparate.Length - 1).tSetting(GetKindIndex(targetType)).CloneCopy
                                                    Else
                                                        ' Without seeded entries, GetKindIndex picks the
                                                        ' kind from this array. For example, "MM" gives
                                                        ' index 2, which is Music.
                                                        Dim stdKinds() As CommonFunc.enmBackupKind = {CommonFunc.enmBackupKind.Desktop, CommonFunc.enmBackupKind.Document, CommonFunc.enmBackupKind.Music, CommonFunc.enmBackupKind.Pictures, CommonFunc.enmBackupKind.Video}
                                                        task.Initialize(stdKinds(GetKindIndex(targetType)), False)
                                                    End If
                                                Case "OE"       '20131220追加
                                                    task.Initialize(CommonFunc.enmBackupKind.Outlook_Express, False)
                                                Case "OL"       'outlook 20130204改
                                                    task.Initialize(CommonFunc.enmBackupKind.Outlook, False)
                                                Case "TB"       'thunderbird
                                                    task.Initialize(CommonFunc.enmBackupKind.Thunderbird, False)
                                                Case "WM"       'エンカウンター
                                                    task.Initialize(CommonFunc.enmBackupKind.ENCounter, False)
                                                Case "WL"       'ライブメール
                                                    task.Initialize(CommonFunc.enmBackupKind.LiveMail, False)
                                                Case "BK"
                                                    task.Initialize(CommonFunc.enmBackupKind.BookMarks, False)
                                                Case "IE"       'InternetExplorer
                                                    task.Initialize(CommonFunc.enmBackupKind.InternetExplorer, False)
                                                Case "FF"
                                                    task.Initialize(CommonFunc.enmBackupKind.Firefox3, False)
                                                Case "GC"
                                                    task.Initialize(CommonFunc.enmBackupKind.GoogleChrome, False)
                                                Case "EG"
                                                    task.Initialize(CommonFunc.enmBackupKind.Registory, False)
                                                Case "SF"
                                                    task.Initialize(CommonFunc.enmBackupKind.StickyNote, False)
                                                ' Any src that is not a known code is treated as a
                                                ' folder path. The path is taken in the
                                                ' backup-object step below, and targetType becomes
                                                ' "LN" or "LD".
                                                Case Else       'フォルダからの取得
                                                    task.Initialize(CommonFunc.enmBackupKind.Folder, False)
                                            End Select

                                            Select Case targetType       'backup object（common）
                                                Case "DT"   'デスクトップ
                                                    task.BackupObject = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)     '*****20130725修正
                                                Case "MD"   'マイドキュメント
                                                    task.BackupObject = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                                                Case "MM"   'マイミュージック
                                                    task.BackupObject = Environment.GetFolderPath(Environment.SpecialFolder.MyMusic)
                                                Case "MP"   'マイピクチャー
                                                    task.BackupObject = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
                                                Case "MV"   'マイビデオ
                                                    task.BackupObject = Path.Combine(Path.GetDirectoryName(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)), "videos")
                                                ' For these codes the src text itself, for example
                                                ' "OL", becomes the backup object, so two OL tasks
                                                ' in one destination count as duplicates in the
                                                ' merge below.
                                                Case "OE", "OL", "TB", "WM", "WL", "BK" 'Outlook(Express)、Outlook、ThunderBird、ENCounter、Live、Bookmarks  '20131220 "OE",追加
                                                    task.BackupObject = eleChildItem.FirstChild.Value
                                                Case "IE", "FF", "GC", "EG"    'Internet Explorer、FireFox、GoogleChrome、Registry
                                                    task.BackupObject = eleChildItem.FirstChild.Value
                                                Case "SF"   'STICKYNOTE
                                                    task.BackupObject = eleChildItem.FirstChild.Value

                                                Case Else
                                                    ' Text that starts with "<" and contains ">" marks a
                                                    ' shared folder. CommonFunc's share-path helper
                                                    ' turns it into the object path, and myShare
                                                    ' remembers the form so that Write can add "<>"
                                                    ' back.
                                                    If eleChildItem.FirstChild.Value.StartsWith("<") And eleChildItem.FirstChild.Value.IndexOf(">") >= 0 Then     '共有フォルダだった時はIDを抜く
                                                        task.BackupObject = CommonFunc.GetSharePathForAirBack(eleChildItem.FirstChild.Value.ToString)
                                                        task.myShare = True
                                                    Else
                                                        task.BackupObject = eleChildItem.FirstChild.Value
                                                        task.myShare = False
                                                    End If

                                                    ' targetType is switched away from the raw path so
                                                    ' that it is never empty. That routes the task into
                                                    ' the duplicate-merge branch and keeps the mail-only
                                                    ' rejectMailTrash case from matching.
                                                    If task.BackupObject.StartsWith("\\") Then        '20140409修正
                                                        targetType = "LN"   'ネットワークから取得
                                                    Else
                                                        targetType = "LD"   'ローカルディスクから取得
                                                    End If

                                            End Select
                                            ' A bare drive such as "D:" becomes "D:\", so that it
                                            ' matches a root path written with a trailing
                                            ' backslash.
                                            If task.BackupObject.Length = 2 AndAlso task.BackupObject.EndsWith(":") Then      '20140325追加(if)
                                                task.BackupObject += "\"        '20140325追加
                                            End If

                                            ' The prefix is cleared at src time. Only a later
                                            ' logfilePrefix element gives the task a number, and
                                            ' otherwise Write issues a new one.
                                            task.logPrefix = ""                                 '20140127追加
                                            '*******************************************************************


                                        Case "networkdrive"     'Networkdrive(1=>ネットワークドライブ、0＝フォルダ)
                                            ' This case uses the BackupObject set by src, so
                                            ' networkdrive has to come after src. When the helper
                                            ' returns a non-empty path, the text it reports in
                                            ' DrvStr is removed from the object and the rest is
                                            ' appended to that path.
                                            task.isNetworkDrive = ChangeStrToBool(eleChildItem.FirstChild.Value)
                                            If task.isNetworkDrive Then
                                                Dim DrvStr As String = ""
                                                Dim UNCPath As String = CommonFunc.GetUNCFromDrivePath(task.BackupObject, DrvStr)
                                                If UNCPath <> "" Then
                                                    task.BackupObject = UNCPath & task.BackupObject.Replace(DrvStr, "")
                                                End If
                                            End If

                                        Case "sfs"      'sfs
                                            task.kindSfs = CUShort(eleChildItem.FirstChild.Value)

                                        Case "enable"       'Enable value
                                            task.IsDoAct = ChangeStrToBool(eleChildItem.FirstChild.Value)

                                        Case "logfilePrefix"
                                            task.logPrefix = eleChildItem.FirstChild.Value

                                        Case "rejectMailTrash"
                                            ' The element's value is not read. For mail and
                                            ' bookmark sources it sets True, and Initialize
                                            ' already defaults the flag to True for every kind.
                                            If targetType = "OE" OrElse targetType = "OL" OrElse targetType = "TB" OrElse targetType = "WM" OrElse targetType = "WL" OrElse targetType = "BK" Then
                                                task.IsRejectTrash = True
                                            End If

                                        Case "cycle"    'Backup mode.
                                            ' ChangeEnumBackupMode maps 0 to 4 and treats any
                                            ' other number as Mirroring, so an unknown number
                                            ' cannot end Read.
                                            task.BackupMode = ChangeEnumBackupMode(CInt(eleChildItem.FirstChild.Value))
                                        Case "schedule"
                                            ' The parser's result is ignored. Text it rejects
                                            ' leaves the schedule from the task's initialization,
                                            ' which is None with seven empty day lists.
                                            ConvertScheduleToSetting(eleChildItem.FirstChild.Value, task)       'スケジュール、曜日の設定
                                        Case "intervalHour"
                                            task.BackupInterval = CInt(eleChildItem.FirstChild.Value)

                                        Case "gen"      'Save generation
                                            task.SaveGeneration = CUShort(eleChildItem.FirstChild.Value)
                                        Case "crypt"
                                            ' Server files keep encryption per task. Other files
                                            ' put the value on the destination record, so the last
                                            ' task that has this element decides it for the whole
                                            ' destination.
                                            If _isTypeFS = True Then    '20140130追加、改
                                                task.IsEncryption = ChangeStrToBool(eleChildItem.FirstChild.Value)
                                            Else
                                                tRtnSeparateFile.Crypt = ChangeStrToBool(eleChildItem.FirstChild.Value)    'dataset最上位へ取得
                                            End If

                                        Case "compress"
                                            If _isTypeFS = True Then    '20140130追加、改
                                                task.IsCompress = ChangeStrToBool(eleChildItem.FirstChild.Value)
                                            Else
                                                tRtnSeparateFile.Compress = ChangeStrToBool(eleChildItem.FirstChild.Value)    'dataset最上位へ取得
                                            End If

                                        Case "cryptPhrase"
                                            If _isTypeFS = True Then    '20140130追加、改
                                                task.PassPhrase = eleChildItem.FirstChild.Value
                                            Else
                                                tRtnSeparateFile.CryptPhrase = eleChildItem.FirstChild.Value    'dataset最上位へ取得
                                            End If

                                        Case "vss"
                                            task.IsVSS = ChangeStrToBool(eleChildItem.FirstChild.Value)

                                        Case "syncdelete"
                                            task.DeleteMode = CUShort(eleChildItem.FirstChild.Value)
                                        Case "ignoreSyncgendelete"
                                            task.IgnoreSyncGenDelete = CUShort(eleChildItem.FirstChild.Value)

                                        ' The list is replaced, including the GoogleChrome
                                        ' defaults from Initialize, and each comma-separated part
                                        ' becomes one entry.
                                        Case "exceptFiles"
                                            DivideData(eleChildItem.FirstChild.Value, task.RejectFile)
                                        Case "exceptFolders"
                                            DivideData(eleChildItem.FirstChild.Value, task.RejectFolder)

                                        Case "script_domain"
                                            ' Script settings are read only from server files. In
                                            ' other files the elements are ignored and the fields
                                            ' stay empty.
                                            If _isTypeFS = True Then task.scriptDomain = eleChildItem.FirstChild.Value
                                        Case "script_user"
                                            If _isTypeFS = True Then task.scriptUser = eleChildItem.FirstChild.Value
                                        Case "script_password"
                                            If _isTypeFS = True Then task.scriptPassword = eleChildItem.FirstChild.Value
                                        Case "script_preScriptpath"
                                            If _isTypeFS = True Then task.scriptPrePath = eleChildItem.FirstChild.Value
                                        Case "script_preScriptParam"
                                            If _isTypeFS = True Then task.scriptPreParam = eleChildItem.FirstChild.Value
                                        Case "script_postScriptpath"
                                            If _isTypeFS = True Then task.scriptPostPath = eleChildItem.FirstChild.Value
                                        Case "script_postScriptParam"
                                            If _isTypeFS = True Then task.scriptPostParam = eleChildItem.FirstChild.Value
                                    End Select
                                End If
                            Next

                            ' When entries are seeded, the five standard folders replace their
                            ' seeded entry at a fixed index and never set IsUpdated. Every other source is matched by
                            ' BackupObject, ignoring case, against all entries of this
                            ' destination, the seeded ones included. So a folder task whose path
                            ' equals the desktop path replaces the desktop entry.
                            If hasDefaultTasks AndAlso (targetType = "DT" Or targetType = "MD" Or targetType = "MM" Or targetType = "MP" Or targetType = "MV") Then
                                ' The copy gives the seeded slot its own object, so later reuse or
                                ' changes of task do not affect the stored entry.
                                tRtnSettingsSeparate(tRtnSettingsSeparate.Length - 1).tSetting(GetKindIndex(targetType)) = task.CloneCopy  ' 同じタイプがある場合:設定値の上書き
                            ElseIf targetType <> "" Then
                                '設定内容の追加（고유한 설정 프로세스）
                                Dim sameTarget As Boolean = False           '同じディスク　True
                                Dim nTargetIndex As Integer = -1             '重複ディスクのN番目
                                ' The search stops at the first entry with a matching path. If
                                ' earlier merges had already left two equal paths, only the first
                                ' one is replaced.
                                For i As Integer = 0 To tRtnSettingsSeparate(tRtnSettingsSeparate.Length - 1).tSetting.Count - 1
                                    If tRtnSettingsSeparate(tRtnSettingsSeparate.Length - 1).tSetting(i).BackupObject.ToLower = task.BackupObject.ToLower Then  '重複チェックは、バックアップオブジェクトで行う
                                        sameTarget = True       '重複発見
                                        nTargetIndex = i        '重複しているインデックスを記録
                                        Exit For
                                    End If
                                Next
                                If sameTarget Then          'バックアップ元設定データに重複がみつかった。
                                    tRtnSettingsSeparate(tRtnSettingsSeparate.Length - 1).tSetting(nTargetIndex) = task.CloneCopy
                                    ' Only a merge of a duplicate source sets this flag, and the
                                    ' flag makes Read save the merged settings before returning.
                                    IsUpdated = True
                                Else
                                    '重複がみつからないケース
                                    tRtnSettingsSeparate(tRtnSettingsSeparate.Length - 1).AddSetting(task)
                                End If
                            End If

                    End Select
                Next
                ' Added after every backup element, even one cut short by an unknown child, which
                ' keeps tSeparateFile aligned with the separate-settings array.
                tRtnSettingMain.AddSeparateFile(tRtnSeparateFile)
            Next

            ' The caller's object is assigned before the write-back, so MaxLogNo changes made
            ' inside Write reach the caller.
            tSettingMain = tRtnSettingMain                                  'main取得

            ' When IsReadSeparate is False, the caller's array is left as passed; the
            ' write-back below uses the array read here.
            If IsReadSeparate = True Then                                   'セパレート取得（Subでは取得する）
                tSettingsSeparate = tRtnSettingsSeparate
            End If

            '次に保存・更新を行う
            If IsUpdated = True Then
                '重複を解消したバックアップ元設定データを設定ファイルに書き込む
                'まず、主設定を書き込む
                Dim IsOK As Boolean = False
                ' Writes the setting element first. With IsWriteSeparate False and the file
                ' already holding these backups, no backup elements are added here.
                IsOK = Write(SettingPath, tSettingMain, tRtnSettingsSeparate, errMsg, False, -1)
                If _Log IsNot Nothing Then
                    If IsOK = True Then
                        _Log.WriteLog(AccessLog.AccessLog.enmLogKind.SystemInformation, Now(), AccessLog.AccessLog.enmMessageLevel.Information, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", "バックアップ元設定に重複が見つかったので主設定をマージしました。", "", "", "")         '20140113追加
                    Else
                        _Log.WriteLog(AccessLog.AccessLog.enmLogKind.SystemInformation, Now(), AccessLog.AccessLog.enmMessageLevel.Information, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", "バックアップ元設定に重複が見つかりましたが、主設定のマージに失敗しました。[" & errMsg & "]", "", "", "")         '20140113追加
                    End If
                End If
                'つぎに各バックアップ先の設定を更新する
                For j As Integer = 0 To tRtnSettingsSeparate.Length - 1
                    ' Replaces each backup element in turn with its merged form. A failure is only
                    ' logged, and errMsg keeps the last message while Read still returns True.
                    IsOK = Write(SettingPath, tSettingMain, tRtnSettingsSeparate, errMsg, True, j)
                    If _Log IsNot Nothing Then
                        If IsOK = True Then
                            _Log.WriteLog(AccessLog.AccessLog.enmLogKind.SystemInformation, Now(), AccessLog.AccessLog.enmMessageLevel.Information, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", "バックアップ元設定に重複が見つかったので、バックアップ先の設定更新しました。", "", "", "")         '20140113追加
                        Else
                            _Log.WriteLog(AccessLog.AccessLog.enmLogKind.SystemInformation, Now(), AccessLog.AccessLog.enmMessageLevel.Information, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", "バックアップ元設定に重複が見つかりましたが、バックアップ先の設定更新に失敗しました。[" & errMsg & "]", "", "", "")         '20140113追加
                        End If
                    End If
                Next
            End If
            ' True means the file was parsed. It does not mean that the write-back after a merge
            ' succeeded.
            Return True

        Catch ex As Exception
            ' Shows a modal error dialog before returning, so a caller with no user interface
            ' still gets a message box on failure.
            MessageBox.Show(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod.Name, "ReadWriteConfigXML", MessageBoxButtons.OK, MessageBoxIcon.Error)
            errMsg = ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod.Name
            Return False
        End Try


    End Function

    ''' <summary>
    ''' クラスの設定をXMLデータ(SettingPath\AirBackFS.xml)に書き込む（Readの逆変換）
    ''' IsWriteSeparate=False：主設定(setting)を書き込む。ファイルにないバックアップ先(backup)は追加する
    ''' IsWriteSeparate=True ：Index番目のバックアップ先を置き換える（ない場合はそこまでのバックアップ先を追加する）
    ''' ファイル（フォルダ）がない場合は新規に作成する
    ''' </summary>
    Public Function Write(ByVal SettingPath As String, ByVal tSettingMain As clsSettingMain, ByVal tSettingsSeparate() As clsSeparateSettings, ByRef errMsg As String, ByVal IsWriteSeparate As Boolean, ByVal Index As Integer) As Boolean

        ' Any exception sets errMsg and returns False. Unlike Read, no dialog is shown.
        Try
            'フォルダがない場合は作成してEveryone権限を追加する
            If Directory.Exists(SettingPath) = False Then
                ' A folder is created and given the Everyone rule only when it did not exist. The
                ' result of the permission call is not checked, and a failure there is only
                ' logged.
                Directory.CreateDirectory(SettingPath)
                AddAccessControlToFolder(SettingPath)
            End If

            'ログ番号が空白のタスクに発番し、最大番号を主設定に保存する（呼び出し元のクラスも更新される）
            Dim recMax As Integer = tSettingMain.MaxLogNo
            ' Numbers every task whose prefix is blank, in place on the caller's objects, and
            ' returns the new highest number. For example, a MaxLogNo of 12 and two blank tasks
            ' give "00013", "00014" and a new maximum of 14.
            ReEditLogPrefix(tSettingsSeparate, recMax)
            ' Used below so that a destination-only write still records a changed maximum in the
            ' setting element.
            Dim isNewLogNo As Boolean = (recMax <> tSettingMain.MaxLogNo)
            tSettingMain.MaxLogNo = recMax

            Dim setPath As String = Path.Combine(SettingPath, "AirBackFS.xml")
            Dim xmlDocument As New Xml.XmlDocument
            ' An existing file is loaded and edited, so backup elements not touched by this call
            ' keep their current content. A new file gets a declaration and the root element that
            ' Read expects.
            If File.Exists(setPath) Then
                xmlDocument.Load(setPath)
            Else
                xmlDocument.AppendChild(xmlDocument.CreateXmlDeclaration("1.0", "utf-8", Nothing))
                xmlDocument.AppendChild(xmlDocument.CreateElement("AirBackFS"))
            End If
            Dim xmlRoot As Xml.XmlElement = xmlDocument.DocumentElement
            ' The first setting element, or Nothing when the file has none. In that case the
            ' setting element is built even for a destination-only write.
            Dim eleSetting As Xml.XmlElement = CType(xmlRoot.GetElementsByTagName("setting").Item(0), Xml.XmlElement)

            '主設定（Readと同じ要素名・順序。genFreeProceedは反転して保存する）
            If IsWriteSeparate = False OrElse eleSetting Is Nothing Then
                ' The whole setting element is rebuilt and replaces the old one, so any child
                ' element not listed here is dropped from the file.
                Dim newSetting As Xml.XmlElement = xmlDocument.CreateElement("setting")
                With tSettingMain
                    AddXmlChild(newSetting, "edition", .Edition)
                    AddXmlChild(newSetting, "maxLogNo", .MaxLogNo)
                    AddXmlChild(newSetting, "loglevel", .LogLevel)
                    AddXmlChild(newSetting, "logsavedays", .LogSaveDays)
                    AddXmlChild(newSetting, "compareOption", .CompareOption)
                    AddXmlChild(newSetting, "exceptHidefile", .ExceptHideFile)
                    AddXmlChild(newSetting, "exceptExt", CombineStrWithComma(.ExceptExt))
                    AddXmlChild(newSetting, "exceptFolder", CombineStrWithComma(.ExceptFolder))
                    ' Saved inverted, because Read inverts genFreeProceed when it loads.
                    AddXmlChild(newSetting, "genFreeProceed", Not .GenFreeProceed)      '反転(0：継続、１：中止）
                    AddXmlChild(newSetting, "backupSpeed", .BackupSpeed)
                    AddXmlChild(newSetting, "backupSpeedAC", .BackupSpeedAC)
                    AddXmlChild(newSetting, "backupACSchedule", .backupACSchedule)
                    AddXmlChild(newSetting, "backupACFirstAct", .backupACFirstAct)
                    AddXmlChild(newSetting, "backupACFromPreviousEnd", .backupACFromPreviousEnd)
                    AddXmlChild(newSetting, "backupACScheduleWeekday", .backupACScheduleWeekday)
                    AddXmlChild(newSetting, "backupACScheduleTime", .backupACScheduleTime)
                    AddXmlChild(newSetting, "periodicDelete", .periodicDelete)
                    AddXmlChild(newSetting, "periodicDeleteWeekday", .periodicDeleteWeekday)
                    AddXmlChild(newSetting, "periodicDeleteTime", .periodicDeleteTime)
                    AddXmlChild(newSetting, "trackingDriveLetter", .trackingDriveLetter)
                    AddXmlChild(newSetting, "debug", .IsDebug)
                    AddXmlChild(newSetting, "totalupdate", .TotalUpdate)
                End With
                If eleSetting Is Nothing Then
                    ' A new setting element goes before any existing backup elements in the root.
                    xmlRoot.PrependChild(newSetting)
                Else
                    eleSetting.ParentNode.ReplaceChild(newSetting, eleSetting)
                End If
                ' From here on, eleSetting is never Nothing, which the edition lookup below relies
                ' on.
                eleSetting = newSetting
            ElseIf isNewLogNo Then
                'バックアップ先のみの書込みでも、発番したログ番号の最大数は主設定に反映する
                Dim eleMaxLogNo As Xml.XmlNode = eleSetting.SelectSingleNode("maxLogNo")
                ' The maxLogNo element is created if the setting element lacks one, so the raised
                ' maximum is not lost.
                If eleMaxLogNo Is Nothing Then eleMaxLogNo = eleSetting.AppendChild(xmlDocument.CreateElement("maxLogNo"))
                eleMaxLogNo.InnerText = tSettingMain.MaxLogNo.ToString
            End If

            'ファイルのeditionがサーバー版の場合、Readは暗号化・圧縮・スクリプトをタスク毎に読む
            Dim isFS As Boolean = False
            ' The server decision comes from the edition stored in the file, the same value Read
            ' uses, not from tSettingMain. Writing and reading therefore agree.
            Dim eleEdition As Xml.XmlNode = eleSetting.SelectSingleNode("edition")
            If eleEdition IsNot Nothing Then
                Select Case CInt(eleEdition.InnerText)
                    Case enmMode.ForFS, enmMode.LBFileBackup3Server, enmMode.PlusServer
                        isFS = True
                End Select
            End If

            'バックアップ先（既存のbackupは残し、置換対象とファイルにない分だけ作成する）
            Dim xmlListBackup As Xml.XmlNodeList = xmlRoot.GetElementsByTagName("backup")
            ' The count is taken before any change, so elements added in the loop are not mistaken
            ' for ones that already existed.
            Dim existCount As Integer = xmlListBackup.Count
            Dim lastIndex As Integer = Index
            ' A full write covers every destination, and a Nothing array gives -1, so the loop
            ' does not run. A destination write covers 0 to Index, which needs at least Index+1
            ' array elements or it fails through the Catch.
            If IsWriteSeparate = False Then lastIndex = If(tSettingsSeparate Is Nothing, -1, tSettingsSeparate.Length - 1)
            For j As Integer = 0 To lastIndex
                ' Adds any destination that the file does not have yet. For example, a file with
                ' two backups and Index 4 gets new elements for destinations 2, 3 and 4.
                If j >= existCount Then
                    xmlRoot.AppendChild(MakeBackupElement(xmlDocument, tSettingMain, tSettingsSeparate(j), j, isFS))
                ElseIf IsWriteSeparate AndAlso j = Index Then
                    ' Only the requested destination is rebuilt. The new element keeps the old
                    ' one's position, so the order of backup elements in the file stays the same.
                    xmlListBackup(j).ParentNode.ReplaceChild(MakeBackupElement(xmlDocument, tSettingMain, tSettingsSeparate(j), j, isFS), xmlListBackup(j))
                End If
            Next

            ' The file is saved only after every change succeeded. An exception before this point
            ' leaves the file on disk untouched.
            xmlDocument.Save(setPath)
            Return True

        Catch ex As Exception
            errMsg = ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod.Name
            Return False
        End Try

    End Function

    ''' <summary>
    ''' バックアップ先１件分のbackup要素を作成する（Readが読む要素名・順序・値の逆変換）
    ''' </summary>
    Private Function MakeBackupElement(ByVal xmlDocument As Xml.XmlDocument, ByVal tSettingMain As clsSettingMain, ByVal tSeparate As clsSeparateSettings, ByVal Index As Integer, ByVal isFS As Boolean) As Xml.XmlElement

        ' Uses the main settings' record for this index when there is one. Otherwise it uses a new
        ' Local default with an empty dst, which AddXmlChild leaves out.
        Dim sepFile As New clsSeparateFile
        sepFile.Initialize()
        If Index < tSettingMain.tSeparateFile.Count Then sepFile = tSettingMain.tSeparateFile(Index)

        Dim eleBackup As Xml.XmlElement = xmlDocument.CreateElement("backup")
        AddXmlChild(eleBackup, "dst", sepFile.Dst)
        AddXmlChild(eleBackup, "enable", sepFile.Enable)
        AddXmlChild(eleBackup, "cloud", sepFile.Cloud)
        ' Written as the enum's number. Read maps 0 to 6 back to media types through its own
        ' Select.
        AddXmlChild(eleBackup, "mediatype", CInt(tSeparate.MediaType))          '0：bluRay、1：Local、2：CDROM、3：DVDROM、4：Network、5：ICCard、6：WebDrive
        AddXmlChild(eleBackup, "fileversion", tSeparate.FileVersion)
        AddXmlChild(eleBackup, "separateUpdate", tSeparate.SeparateUpdate)

        'enmBackupKindの順（Desktop～StickyNote）のsrcコード
        Dim kindCodes() As String = {"DT", "MD", "MM", "MP", "MV", "OE", "OL", "TB", "WM", "WL", "BK", "IE", "FF", "GC", "EG", "SF"}
        ' One task element per entry, in list order, which Compare and the index-based
        ' standard-folder slots depend on.
        For Each tSet As clsSetting In tSeparate.tSetting
            Dim eleTask As Xml.XmlElement = xmlDocument.CreateElement("task")
            'srcは必ず先頭（Readはsrcでタスクを初期化する）。フォルダはパス、共有フォルダは「<id>パス」
            If CInt(tSet.BackupKind) < kindCodes.Length Then
                ' BackupKind is used as an index into kindCodes, so the array order has to follow
                ' the enum's numbering. Kinds whose number is past the array's end are written as
                ' paths.
                AddXmlChild(eleTask, "src", kindCodes(CInt(tSet.BackupKind)))
            ElseIf tSet.myShare Then
                ' The "<>" wrapper makes Read see text that starts with "<" and contains ">", so
                ' the task is read back as a shared folder.
                AddXmlChild(eleTask, "src", "<>" & tSet.BackupObject)
            Else
                AddXmlChild(eleTask, "src", tSet.BackupObject)
            End If
            ' Every element after src may come in any order, except that networkdrive has to
            ' follow src, which this order keeps.
            AddXmlChild(eleTask, "networkdrive", tSet.isNetworkDrive)
            AddXmlChild(eleTask, "sfs", tSet.kindSfs)
            AddXmlChild(eleTask, "enable", tSet.IsDoAct)
            AddXmlChild(eleTask, "logfilePrefix", tSet.logPrefix)
            AddXmlChild(eleTask, "rejectMailTrash", tSet.IsRejectTrash)
            ' Read maps the number back through ChangeEnumBackupMode, where any number outside 0
            ' to 4 becomes Mirroring.
            AddXmlChild(eleTask, "cycle", CInt(tSet.BackupMode))                '0：Mirroring、1：SaveInBackupgen、2：ReflectionManagementgen、3：CompressSave
            ' The None schedule gives an empty string, which AddXmlChild leaves out, so Read keeps
            ' its default schedule.
            AddXmlChild(eleTask, "schedule", ConvertSettingToSchedule(tSet))
            AddXmlChild(eleTask, "intervalHour", tSet.BackupInterval)
            AddXmlChild(eleTask, "gen", tSet.SaveGeneration)
            '暗号化・圧縮はサーバー版ではタスク毎、それ以外はバックアップ先毎の値をタスク毎に書く
            If isFS Then
                ' For server files the task's own values are written, and Read reads them back
                ' into the task.
                AddXmlChild(eleTask, "crypt", tSet.IsEncryption)
                AddXmlChild(eleTask, "compress", tSet.IsCompress)
                AddXmlChild(eleTask, "cryptPhrase", tSet.PassPhrase)
            Else
                ' Every task of a non-server destination gets the destination's shared values, so
                ' whichever task Read sees last gives the same result.
                AddXmlChild(eleTask, "crypt", sepFile.Crypt)
                AddXmlChild(eleTask, "compress", sepFile.Compress)
                AddXmlChild(eleTask, "cryptPhrase", sepFile.CryptPhrase)
            End If
            AddXmlChild(eleTask, "vss", tSet.IsVSS)
            AddXmlChild(eleTask, "syncdelete", tSet.DeleteMode)
            AddXmlChild(eleTask, "ignoreSyncgendelete", tSet.IgnoreSyncGenDelete)
            AddXmlChild(eleTask, "exceptFiles", CombineStrWithComma(tSet.RejectFile))
            AddXmlChild(eleTask, "exceptFolders", CombineStrWithComma(tSet.RejectFolder))
            'スクリプトはサーバー版のみ
            If isFS Then
                ' Script elements are written only for server files, the only case in which Read
                ' reads them.
                AddXmlChild(eleTask, "script_domain", tSet.scriptDomain)
                AddXmlChild(eleTask, "script_user", tSet.scriptUser)
                AddXmlChild(eleTask, "script_password", tSet.scriptPassword)
                AddXmlChild(eleTask, "script_preScriptpath", tSet.scriptPrePath)
                AddXmlChild(eleTask, "script_preScriptParam", tSet.scriptPreParam)
                AddXmlChild(eleTask, "script_postScriptpath", tSet.scriptPostPath)
                AddXmlChild(eleTask, "script_postScriptParam", tSet.scriptPostParam)
            End If
            eleBackup.AppendChild(eleTask)
        Next

        Return eleBackup

    End Function

    ''' <summary>
    ''' 子要素を追加する（Booleanは"1"/"0"、空白の値は書かない：Readは空白の要素を読めない項目があるため）
    ''' </summary>
    Private Sub AddXmlChild(ByVal parent As Xml.XmlElement, ByVal name As String, ByVal value As Object)
        ' Booleans are written as "1" or "0", which ChangeStrToBool and the "0" checks in Read
        ' read back.
        If TypeOf value Is Boolean Then value = If(CBool(value), "1", "0")
        ' Nothing or empty values create no element, so Read never meets an empty element for a
        ' value written here.
        If value Is Nothing OrElse value.ToString = "" Then Return
        ' Setting InnerText escapes markup characters, so values such as paths containing "&" are
        ' stored as plain text.
        parent.AppendChild(parent.OwnerDocument.CreateElement(name)).InnerText = value.ToString
    End Sub

    ''' <summary>
    ''' 指定したパスが現在のコンピュータでアクセス可能な場合は、このパスのディレクトリにEveryone権限を追加する
    ''' </summary>
    Private Function AddAccessControlToFolder(ByVal path As String) As Boolean

        ' Any failure while reading or setting the ACL is logged when a log is available and
        ' returns False, without stopping Write.
        Try
            'DirectoryInfoオブジェクトの作成
            Dim di As New IO.DirectoryInfo(path)
            'DirectorySecurityオブジェクトの作成
            Dim acl As System.Security.AccessControl.DirectorySecurity = di.GetAccessControl()

            'アクセスルールの作成
            'Everyoneのすべてへアクセス（読み込み、書き込み、実行）を許可する
            Dim rule As System.Security.AccessControl.FileSystemAccessRule = Nothing
            ' Looks through both explicit and inherited rules and takes the first one whose
            ' account name is "Everyone" in any letter case.
            For Each rl As System.Security.AccessControl.FileSystemAccessRule In acl.GetAccessRules(True, True, GetType(System.Security.Principal.NTAccount))
                If rl.IdentityReference.Value.ToLower = "Everyone".ToLower Then
                    rule = rl
                    Exit For
                End If
            Next
            ' Full control for Everyone, inherited by subfolders and files, with default
            ' propagation.
            Dim appendRule As New System.Security.AccessControl.FileSystemAccessRule( _
                "Everyone", System.Security.AccessControl.FileSystemRights.FullControl, _
                System.Security.AccessControl.InheritanceFlags.ContainerInherit Or _
                    System.Security.AccessControl.InheritanceFlags.ObjectInherit, _
                System.Security.AccessControl.PropagationFlags.None, _
                System.Security.AccessControl.AccessControlType.Allow)

            ' A matching Everyone rule with the same rights, inheritance, propagation and type
            ' leaves the folder unchanged. Any difference adds the rule below.
            If Not IsNothing(rule) Then
                If rule.FileSystemRights = appendRule.FileSystemRights And rule.InheritanceFlags = appendRule.InheritanceFlags And _
                        rule.InheritanceFlags = appendRule.InheritanceFlags And rule.PropagationFlags = appendRule.PropagationFlags And _
                        rule.AccessControlType = appendRule.AccessControlType Then
                    Return True                 '現在の権限と追加する権限と同じ場合は何もしない
                End If
            End If

            'ACLにアクセスルールを追加
            acl.AddAccessRule(appendRule)
            'アクセス制御設定を適用する
            di.SetAccessControl(acl)
            ' True when the rule was added, or when an equal rule was already there.
            Return True

        Catch ex As Exception
            ' The message includes the folder path, so the failing folder can be found in the log.
            If _Log IsNot Nothing Then
                _Log.WriteLog(AccessLog.AccessLog.enmLogKind.SystemInformation, Now(), AccessLog.AccessLog.enmMessageLevel.Error, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message & "[" & path & "]", "", "", "")
            End If
            Return False
        End Try
    End Function

    ''' <summary>
    ''' ログ番号が空白のバックアップ元設定のタスクに新規のログ番号を発番する
    ''' </summary>
    Private Function ReEditLogPrefix(ByRef tSettingsSeparate As clsSeparateSettings(), ByRef recMax As Integer) As Boolean

        ' Returns False only on an exception, and Write ignores the return value, relying on
        ' recMax and the task prefixes instead.
        Try
            ' With no destinations, the maximum is reset to 0. When MaxLogNo was non-zero, Write
            ' then sees a changed number and writes 0 to the file.
            If tSettingsSeparate Is Nothing Then
                recMax = 0
                Return True
            End If
            'まず、すべてのログ番号が常にある形にする（タスクのログ番号がない場合は空白とする）
            For Each xSeparateSetting As clsSeparateSettings In tSettingsSeparate
                For Each xSetting As clsSetting In xSeparateSetting.tSetting
                    ' Turns Nothing into an empty string, so both passes below treat a missing
                    ' prefix as blank.
                    If xSetting.logPrefix Is Nothing Then xSetting.logPrefix = ""
                Next
            Next

            ''段階一 確認
            Dim lastLogNo As Integer = recMax
            Dim isNewLogNo As Boolean = False
            ' A first pass only checks whether any task needs a number. If none does, recMax is
            ' left exactly as passed.
            For Each xSeparateSetting As clsSeparateSettings In tSettingsSeparate
                For Each xSetting As clsSetting In xSeparateSetting.tSetting
                    If xSetting.logPrefix = "" Then
                        isNewLogNo = True
                    End If
                Next
            Next
            '空白が見つからない場合はそのまま終了
            If isNewLogNo = False Then Return True

            '空白がある場合は、ログ番号を発番する
            For Each xSeparateSetting As clsSeparateSettings In tSettingsSeparate
                ' Numbers are issued in array order, and in task order within each destination.
                ' ToString("00000") pads to at least five digits, so 7 becomes "00007" and 123456
                ' stays "123456".
                For Each xSetting As clsSetting In xSeparateSetting.tSetting
                    If xSetting.logPrefix = "" Then
                        lastLogNo += 1
                        xSetting.logPrefix = lastLogNo.ToString("00000")
                    End If
                Next
            Next
            '出力引数にログ番号の最大数を保存する
            recMax = lastLogNo
            ' recMax now holds the last number issued, which Write stores as MaxLogNo.
            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    '*****************************************************************************************
    'プライベートメソッド
    '*****************************************************************************************

    '複数の文字列をカンマ区切りにした1つの文字列に変換する
    Private Function CombineStrWithComma(ByVal value As List(Of String)) As String
        ' Joins the items with commas and returns an empty string for a Nothing or empty list. For
        ' example, {"a","b","c"} gives "a,b,c". DivideData splits on every comma, so an item that
        ' contains a comma is read back as two items.
        If value Is Nothing Then Return ""
        Dim rtnString As String = ""
        For i As Integer = 1 To value.Count
            If i < value.Count Then
                rtnString = rtnString & value(i - 1) & ","
            Else
                rtnString = rtnString & value(i - 1)
            End If
        Next
        Return rtnString
    End Function

    '設定データをXML格納用のスケジュール文字列に変換する
    Private Function ConvertSettingToSchedule(ByVal tSetDst As clsSetting) As String
        ' Builds "mode|day/time,time|..." text. Any exception returns an empty string, which
        ' causes the schedule element to be left out.
        Try
            Dim convRtnString As String = ""                    'モード「1|0/00,01|1/00,01,02」こんな感じ
            Dim tDayOfWeek() As List(Of String) = Nothing
            ' SchduleMode is an Integer, so the mode is written as its number, for example "1|".
            If tSetDst.SchduleMode = CommonFunc.enmScheduleMode.None Then Return "" '無設定の場合は空白返し
            convRtnString = convRtnString & tSetDst.SchduleMode.ToString & "|"      'ランニングモード
            tDayOfWeek = tSetDst.DayOfWeek
            ' Days with no times are skipped. For example, mode 1 with day 0 {"00","01"} and day 2
            ' {"03"} gives "1|0/00,01|2/03".
            For i As Integer = 0 To tDayOfWeek.Length - 1
                If tDayOfWeek(i).Count <> 0 Then
                    convRtnString = convRtnString & i.ToString & "/"
                    For Each strday As String In tDayOfWeek(i)
                        convRtnString = convRtnString & strday & ","
                    Next
                    If convRtnString.Substring(convRtnString.Length - 1, 1) = "," Then
                        convRtnString = convRtnString.Substring(0, convRtnString.Length - 1)
                    End If
                    convRtnString = convRtnString & "|"
                End If
            Next
            ' Removes the trailing "|" left by the last day, or the one after the mode when no day
            ' had times.
            If convRtnString.Substring(convRtnString.Length - 1, 1) = "|" Then
                convRtnString = convRtnString.Substring(0, convRtnString.Length - 1)
            End If

            Return convRtnString

        Catch ex As Exception
            Return ""
        End Try
    End Function

    '設定ファイルから取得した文字列をクラス内にconvertして設定する
    Private Function ConvertScheduleToSetting(ByVal buff As String, ByRef tSetDst As clsSetting) As Boolean
        '＊scheduleが"1|0/00|1/00,01,02|2/00,02"のような値であるはず、分解して値をclassに与える
        '＊とりあえず、scheduleに追加された要素(List)をClearし、新たな要素に置き換える
        Try
            ' Parses text such as "1|0/00|1/00,01,02" into mode 1, day 0 {"00"} and day 1
            ' {"00","01","02"}. The task changes only at the end, so any rejection or exception
            ' leaves its schedule as it was.
            Dim tAryString() As String = Split(buff, "|")
            ' Text without a "|" is rejected, because a mode alone carries no day information.
            If tAryString.Length < 2 Then Return False      'モード番号と曜日番号からはじまらないとNG

            Dim tSching As New clsSetting
            Dim retDayOfWeek(6) As List(Of String)
            For i As Integer = 0 To UBound(retDayOfWeek)
                retDayOfWeek(i) = New List(Of String)
            Next

            ' A mode that is not a number throws, and the Catch returns False.
            tSching.SchduleMode = CInt(tAryString(0))     '先頭にはモード情報を持っている
            If tAryString(1) = "" Then Return False           '日付情報が一つもない場合はNG
            For i As Integer = 1 To tAryString.Length - 1
                Dim tString() As String = Split(tAryString(i), "/")         '０：曜日ID、１：その日ある時間の配列
                If tString Is Nothing Then Exit For
                ' A part without "/" throws when its time list is read, and a day index outside 0
                ' to 6 throws when the list is used. Either way the Catch returns False and the
                ' task is unchanged.
                Dim day_index As Integer = CInt(tString(0))                 '０は曜日全体のID値（０-6）
                If day_index > retDayOfWeek.Length Then Exit For
                tString = Split(tString(1), ",")                            '曜日の時間情報を分解
                If tString Is Nothing Then Exit For
                For j As Integer = 0 To tString.Length - 1
                    retDayOfWeek(day_index).Add(tString(j))
                Next
            Next
            ' A new array of seven lists replaces the task's array, so the task shares no day
            ' lists with the one it had before.
            tSching.DayOfWeek = retDayOfWeek
            'クラスに結果を与える
            tSetDst.SchduleMode = tSching.SchduleMode
            tSetDst.DayOfWeek = tSching.DayOfWeek
            Return True
        Catch ex As Exception
            ' Every exception gives False, and Read does not check the result, so a bad schedule
            ' is silently skipped.
            Return False
        End Try
    End Function

    'modeのENUMを返す
    Private Function ChangeEnumBackupMode(ByVal value As Integer) As CommonFunc.enmBackupMode
        ' Maps the cycle number from the file to a backup mode. Read never fails on this value,
        ' because unknown numbers fall back to Mirroring.
        Dim rtnMode As CommonFunc.enmBackupMode

        Select Case value
            Case 0
                rtnMode = CommonFunc.enmBackupMode.Mirroring
            Case 1
                rtnMode = CommonFunc.enmBackupMode.SaveInBackupgen
            Case 2
                rtnMode = CommonFunc.enmBackupMode.ReflectionManagementgen
            Case 3
                rtnMode = CommonFunc.enmBackupMode.CompressSave
            Case 4      'バックアップしない (001 が書く)
                rtnMode = CommonFunc.enmBackupMode.NONE
            Case Else
                ' Unknown numbers become Mirroring, for example a cycle of 9.
                rtnMode = CommonFunc.enmBackupMode.Mirroring
        End Select

        Return rtnMode

    End Function

    'デフォルト設定（デスクトップ、マイドキュメント等）のインデックスを返す
    Private Function GetKindIndex(ByVal keyword As String) As Integer
        ' The indexes match the seeding order in clsSeparateSettings.Initialize and the stdKinds
        ' array in Read. Any other code gives -1, which Read never uses as an index, because it
        ' calls this only for the five standard codes.
        Dim RtnIndex As Integer = -1
        Select Case keyword
            Case "DT"
                RtnIndex = 0
            Case "MD"
                RtnIndex = 1
            Case "MM"
                RtnIndex = 2
            Case "MP"
                RtnIndex = 3
            Case "MV"
                RtnIndex = 4
            Case Else
                RtnIndex = -1
        End Select
        Return RtnIndex
    End Function
    '----------------------------------------------------------------------------------------------------------

    Private Function DivideData(ByVal buff As String, ByRef div As List(Of String)) As Boolean
        '* カンマで区切ってlistに記録する
        Try
            ' The list is cleared first, so the file's text replaces any defaults in it instead of
            ' adding to them.
            div.Clear()
            ' Every comma starts a new entry, and no trimming is done. For example, "a, b" gives
            ' "a" and " b".
            Dim aryList() As String = Split(buff, ",")
            For i As Integer = 0 To aryList.Length - 1
                div.Add(aryList(i))
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Only the exact text "0" is False. Any other text, such as "1", "false" or "no", is True.
    ''' </summary>
    Private Function ChangeStrToBool(ByVal value As String) As Boolean
        '* 文字列を渡して "0" だった場合 Falseを戻す それ以外の全てはTrueを戻す
        If value = "0" Then Return False
        Return True
    End Function


End Class

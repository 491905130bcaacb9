' Appends tab-separated log records to one file per day in a log folder and reads them back. The
' forward reader works in chunks that can resume from a saved offset; the backward reader starts
' at the end and takes a bounded number of records. WriteLog builds each record. MakeFileName
' turns a log kind, a yyyyMMdd date and a key into a path under LogFolderPath, and both readers
' use the same path rule, split lines on tabs and copy the columns into typLogRecordVar entries.
' Every open retries briefly on I/O errors, and readers open with read-write sharing so a writer
' can keep appending meanwhile. Error codes can also be turned into text from the assembly's
' message resources or from the operating system.
Option Explicit On

Imports System.Threading
Imports System.Text
Imports System.Runtime.InteropServices

''' <summary>
''' Each instance keeps its own log folder and resource manager. Two instances pointing at one
''' folder coordinate only through file sharing and open retries.
''' </summary>
Public Class AccessLog
    ''' <summary>
    ''' 対象ログ種類
    ''' </summary>
    Public Enum enmLogKind
        ''' <summary>更新ログ(注. このプロダクト外での使用を考慮)</summary>
        UPDATE = 0
        ''' <summary>操作ログ</summary>
        OPERATION = 1
        ''' <summary>バックアップログ</summary>
        BACKUP = 2
        ''' <summary>リストアログ</summary>
        RESTORE = 3
        '呼び出し側での別名
        ERR = OPERATION
        ''' <summary>
        ''' Every alias has the value of its base member, so no code here can tell, say, Trace from
        ''' OPERATION. All these aliases name the op_ file, AllUser, Summary and OutRestoreLogID
        ''' name the rt_ file, and OutBackupLogID names BACKUP, which WriteLog skips.
        ''' </summary>
        ErrOnly = OPERATION
        Close = OPERATION
        Trace = OPERATION
        FileOnly = OPERATION
        Sys = OPERATION
        sysKind = OPERATION
        SYS_LOG = OPERATION
        ERR_LOG = OPERATION
        EXCEPTION_ERR = OPERATION
        Exception = OPERATION
        Execute = OPERATION
        AppLog = OPERATION
        TraceLog = OPERATION
        Debug = OPERATION
        AOP_INFO = OPERATION
        SOD_INFO = OPERATION
        Fault_Log = OPERATION
        Nml = OPERATION
        SystemInformation = OPERATION
        client = OPERATION
        Start = OPERATION
        Op = OPERATION
        AllUser = RESTORE
        Summary = RESTORE
        OutRestoreLogID = RESTORE
        OutBackupLogID = BACKUP
    End Enum

    ''' <summary>
    ''' メッセージレベル enum
    ''' </summary>
    Public Enum enmMessageLevel
        ''' <summary>参考情報</summary>
        INFORMATION = 0
        ''' <summary>警告</summary>
        WARNNING = 1
        ''' <summary>重大警告</summary>
        ALERT = 2
        ''' <summary>エラー</summary>
        ERR = 3
        '呼び出し側での別名
        Infomation = INFORMATION
        ''' <summary>
        ''' Levels are written as numbers, so every alias writes the same digit as its base member.
        ''' Only the values equal to ERR make WriteLog fill in the OS error code.
        ''' </summary>
        INFO = INFORMATION
        MSGL_INFO = INFORMATION
        Info_Message = INFORMATION
        NORMAL_MSG = INFORMATION
        Level0 = INFORMATION
        None = INFORMATION
        Warning = WARNNING
        Level1 = WARNNING
        ATTENTION = ALERT
        [Error] = ERR
        Errs = ERR
        ERR_STOP = ERR
        ERR_LEVEL3 = ERR
        fatal = ERR
        MESSAGE_ERROR = ERR
        MSGL_ERROR = ERR
        Err_Message = ERR
        DebugError = ERR
        Level3 = ERR
    End Enum

    ''' <summary>
    ''' 更新ログレイアウト(注. プロダクト外での使用を考慮)
    ''' </summary>
    Public Structure typLogRecordFix
        ''' <summary>日時</summary>
        Dim DateEvent As String
        ''' <summary>警告レベル</summary>
        Dim MessageLevel As String
        ''' <summary>プログラムID</summary>
        Dim SourceProg As String
        ''' <summary>出力元処理またはメソッド</summary>
        Dim GeneratedPart As String
        ''' <summary>エラーコード</summary>
        Dim ErrorCode As String
        ''' <summary>対応コード</summary>
        Dim CorrespondCode As String
        ''' <summary>OSエラーコード</summary>
        Dim RunTimeErrCode As String
        ''' <summary>バックアップセット名</summary>
        Dim BackupSet As String
        ''' <summary>その他</summary>
        Dim OtherMatter As String
    End Structure

    ''' <summary>
    ''' 操作ログ、リストアログレイアウト
    ''' </summary>
    Public Structure typLogRecordVar
        ''' <summary>日時</summary>
        Dim DateEvent As String
        ''' <summary>操作種別</summary>
        Dim BackupKind As String
        ''' <summary>警告レベル</summary>
        Dim MessageLevel As String
        ''' <summary>バックアップ先</summary>
        Dim BackupToFolder As String
        ''' <summary>バックアップ名</summary>
        Dim BackupFileName As String
        ''' <summary>プログラムID</summary>
        Dim SourceProg As String
        ''' <summary>出力元処理またはメソッド</summary>
        Dim GeneratedPart As String
        ''' <summary>エラーコード</summary>
        Dim ErrorCode As String
        ''' <summary>対応コード</summary>
        Dim CorrespondCode As String
        ''' <summary>OSエラーコード</summary>
        Dim RunTimeErrCode As String
        ''' <summary>バックアップセット名</summary>
        Dim BackupSet As String
        ''' <summary>元ファイル名</summary>
        Dim SrcFileName As String
        ''' <summary>バックアップ後ファイル名/エラー情報など</summary>
        Dim DstFileName As String
    End Structure

    ''' <summary>ログファイルの拡張子</summary>
    Public Const LOG_EXT As String = ".log"
    ''' <summary>操作ログのID</summary>
    Public Const LOG_OP As String = "op_"
    ''' <summary>バックアップログのID</summary>
    Public Const LOG_BK As String = "bk_"
    ''' <summary>リストアログのID</summary>
    Public Const LOG_RT As String = "rt_"
    ''' <summary>クラウドリストアログのID</summary>
    Public Const LOG_CLOUD_RT As String = "cloud_restore_"
    ''' <summary>ステータスファイルのID</summary>
    Public Const EXT_STATUS As String = ".status"
    ''' <summary>リストアファイルのID</summary>
    Public Const EXT_RESTORE As String = ".restore"

    ''' <summary>
    ''' Number of open attempts on IOException before giving up. With 50 ms between attempts, a
    ''' locked file is tried 10 times over about 450 ms.
    ''' </summary>
    Private Const MAX_RETRY As Integer = 10
    ''' <summary>
    ''' Byte values compared against single bytes read from a log file; each record ends in CR
    ''' followed by LF.
    ''' </summary>
    Private Const CR As Integer = 13
    Private Const LF As Integer = 10
    ''' <summary>
    ''' Folder that MakeFileName combines with every file name. The constructor sets it, falling
    ''' back to the temp folder, and ChgLogPath can replace it later.
    ''' </summary>
    Private LogFolderPath As String = ""
    '2020/04/17 メッセージIDで取り出す処理を追加
    Private Enum FormatMessageOptions
        ''' <summary>
        ''' Flag values for FormatMessage; only FromSystem is passed anywhere in this class.
        ''' </summary>
        MaxWidthMask = 255
        AllocateBuffer = &H100
        IgnoreInserts = &H200
        FromString = &H400
        FromHModule = &H800
        FromSystem = &H1000
        ArgumentArray = &H2000
    End Enum
    ''' <summary>
    ''' Loaded in the constructor and read by GetCodeToMsgFromResource. Because it is public, a
    ''' caller can swap in another manager.
    ''' </summary>
    Public rm As System.Resources.ResourceManager

    ''' <summary>
    ''' Binds the ANSI FormatMessage of Win32. It writes up to nSize characters of message text into
    ''' lpBuffer and returns the count written, or 0 when it finds no message.
    ''' </summary>
    Private Declare Function FormatMessage Lib "Kernel32.dll" Alias "FormatMessageA" (ByVal dwFlags As FormatMessageOptions, ByRef lpSource As IntPtr, ByVal dwMessageId As Integer, ByVal dwLanguageId As Integer,
                                          ByVal lpBuffer As StringBuilder, ByVal nSize As Integer,
                                          ByRef Arguments As IntPtr) As Integer

    ''' <summary>
    ''' The given folder is kept only if it is non-empty and already exists; otherwise the user's
    ''' temp folder is used. Since LogFolder is ByRef, the chosen path is handed back to the caller.
    ''' </summary>
    Public Sub New(ByRef LogFolder As String)
        Try
            If LogFolder <> "" Then
                LogFolderPath = LogFolder
                If Not IO.Directory.Exists(CommonVB.CommonFunc.AddFolderSlash(LogFolderPath)) Then
                    LogFolderPath = IO.Path.GetTempPath()
                End If
            Else
                LogFolderPath = IO.Path.GetTempPath()
            End If
            ' Lets a caller that passed a missing or empty folder learn that the temp folder is
            ' now in use.
            LogFolder = LogFolderPath    ' 2014/03/20 オリジナル修正
            Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
            ' The base name is the assembly's simple name plus ".message". A missing resource set
            ' does not fail here; it surfaces later, when GetString is called.
            rm = New System.Resources.ResourceManager(asm.GetName.Name & ".message", asm)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & _
                                        System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' Maps a numeric code to the resource key M plus at least four digits: "12" looks up M0012,
    ''' while 12345 looks up M12345 because the format only pads. A non-numeric code returns an
    ''' empty string, and a key with no entry returns Nothing from GetString.
    ''' </summary>
    Public Function GetCodeToMsgFromResource(ByVal ErrorCode As String) As String
        Try
            If IsNumeric(ErrorCode) = False Then Return ""
            ' CInt rounds a fractional code, so "7.6" looks up M0008. A value beyond Integer range
            ' throws and is wrapped with the method name.
            Return rm.GetString("M" & CInt(ErrorCode).ToString("0000"))
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & _
                                        System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Function
    ''' <summary>
    ''' Asks the operating system for the text of a Win32 error code, using language 0 (the default
    ''' search order) and a 255-character buffer. A non-numeric code, or one the system has no text
    ''' for, yields an empty string.
    ''' </summary>
    Public Function GetCodeToMsgFromOS(ByVal ErrorCode As String) As String
        Try
            If IsNumeric(ErrorCode) = False Then Return ""
            '
            Dim sb As New System.Text.StringBuilder(255)
            FormatMessage(FormatMessageOptions.FromSystem, IntPtr.Zero, CInt(ErrorCode), 0, sb, sb.Capacity, IntPtr.Zero)
            Return sb.ToString()
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & _
                                        System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Function
    ''' <summary>
    ''' Unlike the constructor, this never falls back to the temp folder; it creates the folder when
    ''' missing. A path that cannot be created throws from CreateDirectory without being wrapped.
    ''' </summary>
    Public WriteOnly Property ChgLogPath() As String
        Set(ByVal value As String)
            LogFolderPath = value
            If Not IO.Directory.Exists(CommonVB.CommonFunc.AddFolderSlash(LogFolderPath)) Then
                IO.Directory.CreateDirectory(CommonVB.CommonFunc.AddFolderSlash(LogFolderPath))
            End If
        End Set
    End Property
    ''' <summary>
    ''' Record columns, in order: time, numeric level, SourceProg, GeneratedPart, ErrorCode as 4
    ''' digits, CorrespondCode as 4 digits, RunTimeErrCode as 5 digits, BackupSet, OtherSrc, then
    ''' OtherDst for OPERATION and RESTORE. These ten columns are the layout both readers map for
    ''' OPERATION and RESTORE.
    ''' </summary>
    Public Sub WriteLog(ByVal LogKind As enmLogKind, _
                        ByVal DateEvent As Date, _
                        ByVal MessageLevel As enmMessageLevel, _
                        ByVal SourceProg As String, _
                        ByVal GeneratedPart As String, _
                        Optional ByVal ErrorCode As Integer = 0, _
                        Optional ByVal CorrespondCode As Integer = 0, _
                        Optional ByVal RunTimeErrCode As Integer = 0, _
                        Optional ByVal BackupSet As String = "", _
                        Optional ByVal OtherSrc As String = "", _
                        Optional ByVal OtherDst As String = "", _
                        Optional ByVal mainIndex As String = "", _
                        Optional ByVal logKey As String = "")
        ' Read before any other call can overwrite the thread's last Win32 error. An ERR record
        ' passed with no RunTimeErrCode therefore reports the error raised just before WriteLog
        ' was called.
        Dim LastErr As Integer = Marshal.GetLastWin32Error()
        Dim sw As IO.StreamWriter = Nothing
        Try
            ' BACKUP records are never written by this method; the call simply returns.
            If LogKind = enmLogKind.BACKUP Then Return
            ' The file follows the event's date, not the current date, so a record stamped
            ' 23:59:59 goes to that day's file even if it is written after midnight.
            Dim DateString As String = DateEvent.ToString("yyyyMMdd")
            Dim LogFileName As String = MakeFileName(LogKind, DateString, logKey)
            Dim OutString As String = ""

            OutString &= DateEvent.ToString("yyyy/MM/dd HH:mm:ss") & vbTab
            ' DumpMessageLevel yields the number, so readers get "3" in MessageLevel for any ERR
            ' alias, not a name.
            OutString &= DumpMessageLevel(MessageLevel).ToString().Trim & vbTab
            OutString &= SourceProg.Trim & vbTab
            OutString &= GeneratedPart.Trim & vbTab
            ' Fixed-width codes: ErrorCode 7 becomes 0007 and RunTimeErrCode 5 becomes 00005.
            ' Wider values keep all their digits.
            OutString &= ErrorCode.ToString("0000") & vbTab
            OutString &= CorrespondCode.ToString("0000") & vbTab
            'セットされていなければオペレーションシステムにて取得
            If MessageLevel = enmMessageLevel.ERR AndAlso RunTimeErrCode = 0 Then
                ' Filled only for ERR level and only when the caller passed 0. For example, a last
                ' error of 5 is written as 00005.
                RunTimeErrCode = LastErr
            End If
            OutString &= RunTimeErrCode.ToString("00000") & vbTab
            ' Fields are joined by tabs with no escaping, so a tab inside SourceProg, BackupSet or
            ' the Other texts shifts every later column when the line is split on read.
            OutString &= BackupSet.Trim & vbTab

            Select Case LogKind
                Case enmLogKind.UPDATE
                    ' CR LF pairs are removed so the record stays on one line. UPDATE records
                    ' carry only OtherSrc, nine columns in all.
                    OutString &= OtherSrc.Replace(vbCrLf, "").Trim

                Case enmLogKind.OPERATION, enmLogKind.BACKUP, enmLogKind.RESTORE
                    ' The early return keeps BACKUP out, so this branch in practice writes the
                    ' ten-column OPERATION and RESTORE records.
                    OutString &= OtherSrc.Replace(vbCrLf, "").Trim & vbTab & OtherDst.Replace(vbCrLf, "").Trim
            End Select
            ' Opening for append creates the file when missing. An IOException, such as another
            ' writer holding the file, is retried up to MAX_RETRY times; any other exception ends
            ' the loop at once.
            Dim i As Integer = 0
            While (True)
                Try
                    ' Encoding.UTF8 writes its three-byte BOM only into an empty file. That is why
                    ' the readers treat a file of three bytes or fewer as empty and strip U+FEFF
                    ' from the first record.
                    sw = New IO.StreamWriter(LogFileName, True, System.Text.Encoding.UTF8)
                    ' Records end in CR LF on every platform, as ReadLogVarReverse expects.
                    sw.NewLine = vbCrLf
                    Exit While
                Catch ex As System.IO.IOException
                    i = i + 1
                    If i < MAX_RETRY Then
                        Thread.Sleep(50)
                        Continue While
                    Else
                        ' The inner Catch does not catch this throw, so the outer Catch wraps it
                        ' once more and the message carries the method name twice.
                        Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":ファイルオープンリトライ回数オーバー")
                    End If
                Catch ex As Exception
                    Throw New ApplicationException(ex.Message & vbCrLf & _
                                        System.Reflection.MethodBase.GetCurrentMethod.Name)
                End Try
            End While
            '
            sw.WriteLine(OutString)
            ' Flushes before Finally closes the writer. Finally also runs when building or writing
            ' the record fails, releasing the file for other writers.
            sw.Flush()
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & _
                                        System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            If sw IsNot Nothing Then
                sw.Close()
                sw.Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Reads one day's log into tBuff, either from the start, from StartPosition + 1, or from the
    ''' last ReadFromEnd records. UPDATE returns without reading. BACKUP and RESTORE files are
    ''' named by logKey, as in WriteLog.
    ''' </summary>
    Public Sub ReadLogVar(ByVal LogKind As enmLogKind, _
                          ByVal ReadFromEnd As Integer, _
                          ByRef tBuff() As typLogRecordVar, _
                          ByRef LastPosition As Long, _
                          Optional ByVal StartPosition As Long = -1, _
                          Optional ByVal ReadDate As String = "", _
                          Optional ByVal StrExtract As String = "", _
                          Optional ByVal logKey As String = "")

        ' Lines are decoded as UTF-8, matching what WriteLog writes.
        Dim sEncoding As System.Text.Encoding = System.Text.Encoding.UTF8        ' 出力ファイルの文字コード1.3.1対応
        Dim fs As IO.FileStream = Nothing
        Try
            If LogKind = enmLogKind.UPDATE Then
                Return
            End If
            ' An empty ReadDate reads today's file by the local clock.
            If ReadDate = "" Then ReadDate = Now.ToString("yyyyMMdd")
            Dim LogFileName As String = MakeFileName(LogKind, ReadDate, logKey)
            Dim i As Integer = 0
            While (True)
                Try
                    ' A missing file ends the call with tBuff and LastPosition left as the caller
                    ' passed them.
                    If IO.File.Exists(LogFileName) = False Then Exit Sub
                    ' Read-write sharing lets WriteLog keep appending while this stream is open.
                    ' IOException gets the same retry rule as in WriteLog.
                    fs = New IO.FileStream(LogFileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
                    Exit While
                Catch ex As System.IO.IOException
                    i = i + 1
                    If i < MAX_RETRY Then
                        Thread.Sleep(50)
                        Continue While
                    Else
                        Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":ファイルオープンリトライ回数オーバー")
                    End If
                Catch ex As Exception
                    Throw New ApplicationException(ex.Message & vbCrLf & _
                                        System.Reflection.MethodBase.GetCurrentMethod.Name)
                End Try
            End While

            Dim fi As New IO.FileInfo(LogFileName)
            ' Three bytes or fewer is at most the UTF-8 BOM with no record, so nothing is read and
            ' the outputs stay unchanged.
            If fi.Length <= 3 Then Exit Sub
            '
            Dim ListBuff As New List(Of String)
            Dim ColWork As String()
            ColWork = Nothing
            ' A first call reading bytes 0 to 119 returns LastPosition 119, so passing it back
            ' starts the next read at 120. Values 0 and -1 both fall through to the ReadFromEnd
            ' check.
            If StartPosition > 0 Then
                fs.Seek(StartPosition + 1, IO.SeekOrigin.Begin)
            ElseIf ReadFromEnd Then
                Dim offsetFromEnd As Long = 0
                Dim LF_Count As Integer = 0
                ' Walks back one byte at a time counting CR LF pairs. PrevByte holds the byte
                ' after the current one, because a local declared in a loop keeps its value across
                ' passes. With ReadFromEnd 2 and a file ending A CR LF B CR LF C CR LF, the pairs
                ' after C and B count 1 and 2 and the pair after A makes 3. The stream then sits
                ' at the start of B, so B and C are read.
                While (True)
                    Dim ReadByte As Integer
                    Dim PrevByte As Integer
                    ' ファイルサイズより大きいオフセットが指定された場合には例外がスローされる
                    '
                    offsetFromEnd = offsetFromEnd - 1
                    Try
                        fs.Seek(offsetFromEnd, IO.SeekOrigin.End)
                    Catch Ex As Exception
                        ' Seeking before byte 0 throws, meaning fewer than ReadFromEnd + 1 line
                        ' ends exist, so the whole file is read from the start.
                        fs.Seek(0, IO.SeekOrigin.Begin)
                        Exit While
                    End Try

                    ReadByte = fs.ReadByte()
                    If ReadByte = CR And PrevByte = LF Then
                        LF_Count = LF_Count + 1
                    End If
                    If LF_Count > ReadFromEnd Then
                        ' ReadByte left the position on this pair's LF; skipping it lands on the
                        ' first byte of the oldest wanted record.
                        fs.Seek(1, IO.SeekOrigin.Current)
                        Exit While
                    End If
                    PrevByte = ReadByte
                End While
            End If

            ' Only the bytes present when the length was taken are read, up to the last complete
            ' line, so records appended meanwhile are left for the next call.
            Dim ChunkStart As Long = fs.Position
            ' With fi.Length 500 and ChunkStart 380, Remain is 120. A position past the length
            ' gives 0 and an empty read, and a remainder beyond Integer range makes CInt throw.
            Dim Remain As Integer = CInt(Math.Max(fi.Length - ChunkStart, 0))
            Dim Chunk As Byte() = New Byte(Remain - 1) {}
            Dim Got As Integer = 0
            While Got < Remain
                Dim n As Integer = fs.Read(Chunk, Got, Remain - Got)
                If n <= 0 Then Exit While
                Got = Got + n
            End While
            ' Backs Got off to just after the last LF, so a record only partly written when the
            ' length was taken is left out. With 120 bytes whose last 20 follow the final LF, Got
            ' becomes 100.
            While Got > 0 AndAlso Chunk(Got - 1) <> LF
                Got = Got - 1
            End While
            ' With Got 0 no lines are seen, tBuff becomes an empty array and LastPosition is
            ' ChunkStart - 1, so the next call resumes at ChunkStart. StreamReader drops a leading
            ' UTF-8 BOM when the read starts at byte 0.
            Dim sr As New IO.StreamReader(New IO.MemoryStream(Chunk, 0, Got), sEncoding)     ' 出力ファイルの文字コード1.3.1対応
            Dim line As String = ""
            While sr.EndOfStream = False
                line = sr.ReadLine()
                ' Blank lines are skipped and take no place in tBuff.
                If line Is Nothing OrElse line = "" Then Continue While

                Select Case LogKind
                    Case enmLogKind.BACKUP
                        ' Column 1 of a BACKUP line is its kind. LD, SP and NP lines are kept only
                        ' when StrExtract is LN; any other kind is kept only when it equals
                        ' StrExtract exactly, so an empty StrExtract keeps only lines whose kind
                        ' column is empty.
                        ColWork = line.Split(vbTab.ToCharArray)
                        Select Case ColWork(1)
                                '画面からの内部処理種類のログは優先する
                            Case "LD", "SP", "NP"
                                If StrExtract = "LN" Then ListBuff.Add(line)
                            Case Else
                                If ColWork(1) = StrExtract Then ListBuff.Add(line)
                        End Select

                    Case Else
                        ListBuff.Add(line)
                End Select
            End While
            '
            ReDim tBuff(ListBuff.Count - 1)
            Dim j As Integer = 0
            For Each strLine As String In ListBuff
                ColWork = strLine.Split(vbTab.ToCharArray)
                Select Case LogKind
                    Case enmLogKind.OPERATION, enmLogKind.RESTORE
                        ' Needs the ten columns WriteLog writes; extra columns are ignored, and
                        ' BackupKind, BackupToFolder and BackupFileName are left unset.
                        If ColWork.Length < 10 Then Continue For
                        With tBuff(j)
                            .DateEvent = ColWork(0).Trim
                            .MessageLevel = ColWork(1).Trim
                            .SourceProg = ColWork(2).Trim
                            .GeneratedPart = ColWork(3).Trim
                            .ErrorCode = ColWork(4).Trim
                            .CorrespondCode = ColWork(5).Trim
                            .RunTimeErrCode = ColWork(6).Trim
                            .BackupSet = ColWork(7).Trim
                            .SrcFileName = ColWork(8).Trim
                            .DstFileName = ColWork(9).Trim
                        End With

                    Case enmLogKind.BACKUP
                        ' BACKUP lines carry thirteen columns, with kind, destination folder and
                        ' backup name placed between the date and SourceProg.
                        If ColWork.Length < 13 Then Continue For
                        With tBuff(j)
                            .DateEvent = ColWork(0).Trim
                            .BackupKind = ColWork(1).Trim
                            .MessageLevel = ColWork(2).Trim
                            .BackupToFolder = ColWork(3).Trim
                            .BackupFileName = ColWork(4).Trim
                            .SourceProg = ColWork(5).Trim
                            .GeneratedPart = ColWork(6).Trim
                            .ErrorCode = ColWork(7).Trim
                            .CorrespondCode = ColWork(8).Trim
                            .RunTimeErrCode = ColWork(9).Trim
                            .BackupSet = ColWork(10).Trim
                            .SrcFileName = ColWork(11).Trim
                            .DstFileName = ColWork(12).Trim
                        End With
                End Select
                j = j + 1
            Next
            ' This is the offset of the last byte read. Pass it back as StartPosition to read
            ' only newer records.
            LastPosition = ChunkStart + Got - 1
            Exit Sub

        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & _
                                        System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            ' Closes the stream on every path, including the early Exit Sub returns taken after it
            ' was opened.
            If fs IsNot Nothing Then
                fs.Close()
                fs.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' ファイルを逆順に読み込んでいく
    ''' </summary>
    ''' <param name="LogKind">ログ種類</param>
    ''' <param name="ReadDate">対象ログ(yyyyMMdd)</param>
    ''' <param name="MaxRead">最大取得行数</param>
    ''' <param name="ReadStart">開始位置</param>
    ''' <param name="ReadLast">次回取得開始位置</param>
    ''' <param name="tBuff">読込行バッファ</param>
    ''' <returns>読込が完了した場合にTrue 中途の場合にFalse</returns>
    Public Function ReadLogVarReverse(ByVal LogKind As enmLogKind,
                                      ByVal ReadDate As String,
                                      ByVal MaxRead As UInteger,
                                      ByVal ReadStart As Long,
                                      ByRef ReadLast As Long,
                                      ByRef tBuff As typLogRecordVar(),
                                      Optional ByVal mainIndex As String = "",
                                      Optional ByVal logKey As String = ""
                                      ) As Boolean
        ' Collects up to MaxRead whole records, newest first, walking back from ReadStart, or from
        ' the end when ReadStart is 0. ReadLast receives the start offset of the oldest record
        ' taken, to pass back as ReadStart, or -1 once the file's first record has been taken. The
        ' function returns True whenever the scan ran; False comes only from UPDATE, a missing or
        ' near-empty file, or a failed seek.
        Dim fs As IO.FileStream = Nothing
        Try
            If LogKind = enmLogKind.UPDATE Then Return False
            If ReadDate = "" Then ReadDate = Now.ToString("yyyyMMdd")
            Dim LogFileName As String = MakeFileName(LogKind, ReadDate, logKey)

            Dim i As Integer = 0
            While (True)
                Try
                    If IO.File.Exists(LogFileName) = False Then Return False
                    fs = New IO.FileStream(LogFileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
                    Exit While
                Catch ex As System.IO.IOException
                    i = i + 1
                    If i < MAX_RETRY Then
                        Thread.Sleep(50)
                        Continue While
                    Else
                        Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":ファイルオープンリトライ回数オーバー")
                    End If
                Catch ex As Exception
                    Throw New ApplicationException(ex.Message & vbCrLf & _
                                        System.Reflection.MethodBase.GetCurrentMethod.Name)
                End Try
            End While

            Dim fi As New IO.FileInfo(LogFileName)
            If fi.Length <= 3 Then Return False
            Dim SeekPointer As Long = 0
            Try
                If ReadStart = 0 Then
                    SeekPointer = fs.Seek(0, IO.SeekOrigin.End)
                Else
                    ' Seeking to a negative ReadStart, such as -1 from a finished scan, throws
                    ' here, so the call returns False.
                    SeekPointer = fs.Seek(ReadStart, IO.SeekOrigin.Begin)
                End If
            Catch ex As Exception
                Return False
            End Try
            '
            Dim ReadCount As Int32 = 0
            Dim ReadByte As Byte() = New Byte(0) {}
            Dim ReadBuff As Byte() = New Byte(4095) {}
            Dim LastPointer As Long = 0
            Dim ThisPointer As Long = 0
            Dim CrFound As Boolean = False
            Dim strNull As Char() = New Char(0) {}
            Dim ListBuff As New List(Of String)
            Dim ColWork As String()
            ColWork = Nothing
            strNull(0) = vbNullChar
            '
            Dim PrevByte As Byte
            ' Each pass steps back one byte, reads it and steps back again, so SeekPointer is the
            ' offset of the byte just examined and the stream stays on it.
            Do
                SeekPointer = fs.Seek(-1, IO.SeekOrigin.Current)
                fs.Read(ReadByte, 0, 1)
                SeekPointer = fs.Seek(-1, IO.SeekOrigin.Current)
                Select Case ReadByte(0)
                    Case LF
                        ' The LF is remembered so the CR before it can be recognised as a record
                        ' end.
                        PrevByte = ReadByte(0)
                        Continue Do

                    Case CR
                        ' A CR not followed by LF is treated as ordinary text.
                        If PrevByte <> LF Then Continue Do ' 不要と思われる
                        '
                        If CrFound Then
                            ReadCount = ReadCount + 1
                            ThisPointer = SeekPointer
                            fs.Seek(2, IO.SeekOrigin.Current)
                            ReadBuff = New Byte(4095) {}
                            ' Reads two bytes more than the record, so the text ends with the
                            ' record's own CR LF, which Trim on the last column removes. With CRs
                            ' at 100 and 160, 60 bytes are read from 102: a 58-byte record plus CR
                            ' LF. The 4096-byte buffer limits a record to 4094 bytes; a longer one
                            ' makes Read throw.
                            fs.Read(ReadBuff, 0, CInt(LastPointer - ThisPointer))
                            ' The buffer is fresh and zero-filled, so trimming trailing NUL
                            ' characters after decoding all 4096 bytes leaves only the bytes read.
                            ListBuff.Add(System.Text.Encoding.UTF8.GetString(ReadBuff).TrimEnd(strNull))
                            ' Returns to the record's first byte and stores it in ReadLast.
                            ' Clearing CrFound lets the CR LF just before this record become the
                            ' end boundary of the next one.
                            SeekPointer = fs.Seek(-CInt(LastPointer - ThisPointer), IO.SeekOrigin.Current)
                            ReadLast = SeekPointer
                            PrevByte = Nothing
                            CrFound = False
                            Continue Do
                        Else
                            LastPointer = SeekPointer
                            CrFound = True
                            Continue Do
                        End If
                End Select
                '
                If SeekPointer <= 0 Then
                    ReadBuff = New Byte(4095) {}
                    fs.Read(ReadBuff, 0, CInt(LastPointer))
                    ListBuff.Add(Encoding.UTF8.GetString(ReadBuff).TrimEnd(strNull).TrimStart(ChrW(&HFEFF)))
                    ReadLast = -1
                    Exit Do
                End If
            Loop Until ReadCount >= MaxRead
            '
            If ListBuff.Count = 0 Then Return True
            ' As in ReadLogVar, lines with too few columns leave default entries at the end of
            ' tBuff.
            ReDim tBuff(ListBuff.Count - 1)
            Dim j As Integer = 0
            For Each strLine As String In ListBuff
                ColWork = strLine.Split(vbTab.ToCharArray)
                Select Case LogKind
                    Case enmLogKind.OPERATION, enmLogKind.RESTORE
                        If ColWork.Length < 10 Then Continue For
                        With tBuff(j)
                            .DateEvent = ColWork(0).Trim
                            .MessageLevel = ColWork(1).Trim
                            .SourceProg = ColWork(2).Trim
                            .GeneratedPart = ColWork(3).Trim
                            .ErrorCode = ColWork(4).Trim
                            .CorrespondCode = ColWork(5).Trim
                            .RunTimeErrCode = ColWork(6).Trim
                            .BackupSet = ColWork(7).Trim
                            ' In this reader column 7 fills both BackupSet and BackupToFolder for
                            ' OPERATION and RESTORE.
                            .BackupToFolder = ColWork(7).Trim
                            .SrcFileName = ColWork(8).Trim
                            .DstFileName = ColWork(9).Trim
                        End With

                    Case enmLogKind.BACKUP
                        If ColWork.Length < 13 Then Continue For
                        With tBuff(j)
                            .DateEvent = ColWork(0).Trim
                            .BackupKind = ColWork(1).Trim
                            .MessageLevel = ColWork(2).Trim
                            .BackupToFolder = ColWork(3).Trim
                            .BackupFileName = ColWork(4).Trim
                            .SourceProg = ColWork(5).Trim
                            .GeneratedPart = ColWork(6).Trim
                            .ErrorCode = ColWork(7).Trim
                            .CorrespondCode = ColWork(8).Trim
                            .RunTimeErrCode = ColWork(9).Trim
                            .BackupSet = ColWork(10).Trim
                            .SrcFileName = ColWork(11).Trim
                            .DstFileName = ColWork(12).Trim
                        End With
                End Select
                '
                j = j + 1
            Next
            Return True

        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & _
                                        System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            If fs IsNot Nothing Then
                fs.Close()
                fs.Dispose()
            End If
        End Try
    End Function
    ''' <summary>
    ''' OPERATION gives op_ plus date plus .log, and BACKUP gives bk_, key, underscore, date and
    ''' .log. RESTORE drops the key's first two characters, so key XY42 gives rt_42_ followed by the
    ''' date and .log. A RESTORE key shorter than two characters makes Substring throw, and UPDATE
    ''' falls to Case Else and gets an empty string.
    ''' </summary>
    Private Function MakeFileName(ByVal LogKind As enmLogKind, ByVal ReadDate As String, Optional ByVal keyLog As String = "") As String
        Try
            Select Case LogKind
                Case enmLogKind.OPERATION
                    Return IO.Path.Combine(LogFolderPath, LOG_OP & ReadDate & LOG_EXT)
                Case enmLogKind.BACKUP
                    Return IO.Path.Combine(LogFolderPath, LOG_BK & keyLog & "_" & ReadDate & LOG_EXT)
                Case enmLogKind.RESTORE
                    Return IO.Path.Combine(LogFolderPath, LOG_RT & keyLog.Substring(2, keyLog.Length - 2) & "_" & ReadDate & LOG_EXT)
                Case Else
                    Return ""
            End Select
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf &
                                        System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Function
    ''' <summary>
    ''' Returns the level's numeric value, 0 to 3 for the defined members, which WriteLog writes as
    ''' the level column.
    ''' </summary>
    Private Function DumpMessageLevel(ByVal e As enmMessageLevel) As UInt16
        Try
            Return e
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf &
                                        System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Function
End Class

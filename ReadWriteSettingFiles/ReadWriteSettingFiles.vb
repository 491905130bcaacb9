Imports System.Windows.Forms
Imports CommonVB.CommonFunc

Public Class ReadWriteSettingFiles

    ''' <summary>
    ''' Key parts passed to ChallengeCode when a DF line is written for media; it keeps its
    ''' four-empty default until the LicenceKey setter accepts an array.
    ''' </summary>
    Private _LicenceKey() As String = {"", "", "", ""}

    Public WriteOnly Property LicenceKey As String()
        Set(value As String())
            ' The previous key is kept unless the array has at least four items and none of the
            ' first four is empty; an accepted array is stored by reference, so later changes the
            ' caller makes to it show here.
            If value Is Nothing Then Exit Property
            If value.Length < 4 Then Exit Property
            If value(0) = "" Or value(1) = "" Or value(2) = "" Or value(3) = "" Then Exit Property
            _LicenceKey = value
        End Set
    End Property

    ''' <summary>
    ''' Only four stored values exist, 0, 1, 2 and 4, and every other member is an alias, so aliases
    ''' compare equal to their base (Restore = modify = SUBPAR = 2) and a Select Case on this type
    ''' can only tell the four bases apart. SF lines write them as the digits 0, 1, 2 and 3, so
    ''' DEL's value 4 never appears in a file.
    ''' </summary>
    Public Enum enmActMode
        NOP = 0
        OP = 1
        SUBPAR = 2
        DEL = 4
        ' 004 SettingBackup・008 の呼び名
        [Nothing] = NOP
        add = OP
        BACKUP = OP
        Include = OP
        Mirror = OP
        modify = SUBPAR
        Exclude = SUBPAR
        backuponly = DEL
        NO_BACKUP = DEL
        Delete = DEL
        ' 008 の呼び名 (None・eMonitoringMode: 動作なし、Active・Auto: バックアップ、Restore: 変更あり、System: 削除したタブの設定)
        None = NOP
        eMonitoringMode = NOP
        Active = OP
        Auto = OP
        Restore = SUBPAR
        System = DEL
    End Enum

    ''' <summary>
    ''' Read skips any line starting with this character, in common.cfg and in separate files alike.
    ''' </summary>
    Private Const CHAR_HEAD As String = "#"
    ''' <summary>
    ''' Separates the fields of every line, as in "F|name|folder|index".
    ''' </summary>
    Private Const CHAR_LIMIT_1 As String = "|"
    ''' <summary>
    ''' Separates a day number from its times inside one DS field, as in "0/07:00".
    ''' </summary>
    Private Const CHAR_LIMIT_2 As String = "/"
    ''' <summary>
    ''' Separates items inside one field: reject file names on the C line and times within a DS day
    ''' group.
    ''' </summary>
    Private Const CHAR_LIMIT_3 As String = ","
    ''' <summary>
    ''' Default file patterns that typSettingMain.Initialize copies, lowercased, into
    ''' RejectFileName.
    ''' </summary>
    Private Shared _RejectFiles() As String = {"Desktop.ini", "Thumbs.db", "*.lnk"}
    ''' <summary>
    ''' Shared, so every instance and every typSettingMain.Initialize call sees the paths given to
    ''' the most recently constructed instance.
    ''' </summary>
    Private Shared _SetPath As String = ""
    Private Shared _LogPath As String = ""

    ''' <summary>
    ''' Stores both paths lowercased for typSettingMain.Initialize, which adds the non-empty ones to
    ''' RejectFolderName; a Nothing argument throws here because ToLower is called on it.
    ''' </summary>
    Public Sub New(ByVal SetPath As String, ByVal LogPath As String)
        _SetPath = SetPath.ToLower
        _LogPath = LogPath.ToLower
    End Sub

    ''' <summary>
    ''' Global settings from common.cfg; Initialize must be called first, because the List fields of
    ''' a new structure are Nothing.
    ''' </summary>
    Public Structure typSettingMain
        Public IsRejectHideFile As Boolean
        Public IsUpdateProg As Boolean
        Public IsOneGeneration As Boolean
        Public SaveLogInterval As Integer
        Public RejectFolderName As List(Of String)
        Public RejectFileName As List(Of String)
        Public tSeparateFile As List(Of typSeparateFile)

        ''' <summary>
        ''' Builds the defaults: hidden files rejected, updates on, one generation off, an interval
        ''' of 30, and reject lists seeded with the Windows folder, Program Files, the settings and
        ''' log paths and the default patterns, all lowercased.
        ''' </summary>
        Public Sub Initialize()
            IsRejectHideFile = True
            IsUpdateProg = True
            IsOneGeneration = False
            SaveLogInterval = 30
            RejectFolderName = New List(Of String)
            RejectFileName = New List(Of String)
            tSeparateFile = New List(Of typSeparateFile)
            RejectFolderName.Add(System.Environment.GetEnvironmentVariable("windir").ToLower)
            RejectFolderName.Add(System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles).ToLower)
            ' A 32-bit process on a 64-bit OS gets the "(x86)" folder from GetFolderPath, so
            ' removing " (x86)" adds the other Program Files folder too, e.g. "c:\program files
            ' (x86)" also yields "c:\program files".
            If Is64bitOS() Then
                RejectFolderName.Add(System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles).ToLower.Replace(" (x86)", ""))
            End If
            ' Empty when no instance has been constructed yet, and then nothing is added.
            If _SetPath <> "" Then RejectFolderName.Add(_SetPath)
            If _LogPath <> "" Then RejectFolderName.Add(_LogPath)
            For i As Integer = 0 To _RejectFiles.Length - 1
                RejectFileName.Add(_RejectFiles(i).ToLower)
            Next i
        End Sub

        ''' <summary>
        ''' Adds a folder once, in lowercase; only the argument is lowercased for the check, so it
        ''' relies on stored entries being lowercase already, as Initialize, AnalyzeM_E and
        ''' AnalyzeM_F keep them.
        ''' </summary>
        Public Sub AddRejectFolder(ByVal path As String)
            For i As Integer = 0 To Me.RejectFolderName.Count - 1
                If Me.RejectFolderName.Item(i) = path.ToLower Then Exit Sub
            Next i
            Me.RejectFolderName.Add(path.ToLower)
        End Sub
        ''' <summary>
        ''' Deep copy: Initialize gives the copy its own lists, which are cleared of the defaults
        ''' and refilled from this instance, and each separate-file entry goes through its own
        ''' CloneCopy, so editing the copy never touches this instance's lists.
        ''' </summary>
        Public Function CloneCopy() As typSettingMain
            CloneCopy = New typSettingMain
            CloneCopy.Initialize()
            CloneCopy.IsRejectHideFile = Me.IsRejectHideFile
            CloneCopy.IsUpdateProg = Me.IsUpdateProg
            CloneCopy.IsOneGeneration = Me.IsOneGeneration
            CloneCopy.SaveLogInterval = Me.SaveLogInterval

            CloneCopy.RejectFolderName.Clear()
            CloneCopy.RejectFileName.Clear()
            CloneCopy.tSeparateFile.Clear()

            ' InsertRange copies the string references into the new list; strings are immutable,
            ' so no further copying is needed.
            CloneCopy.RejectFileName.InsertRange(0, Me.RejectFileName)
            CloneCopy.RejectFolderName.InsertRange(0, Me.RejectFolderName)

            For i As Integer = 0 To Me.tSeparateFile.Count - 1
                CloneCopy.tSeparateFile.Add(Me.tSeparateFile.Item(i).CloneCopy)
            Next i
            Return CloneCopy
        End Function

        Public Sub AddSeparateFile(ByVal tPara As typSeparateFile)
            tSeparateFile.Add(tPara)
        End Sub
        ''' <summary>
        ''' Index must lie between 0 and Count - 1, or RemoveAt throws.
        ''' </summary>
        Public Sub DelSeparateFile(ByVal Index As Integer)
            tSeparateFile.RemoveAt(Index)
        End Sub

        ''' <summary>
        ''' Returns one more than the largest index, or 1 when the list is empty or every index is
        ''' negative; indices 1, 4 and 2 give 5, and a single index 0 gives 1.
        ''' </summary>
        Public Function GetMaxIndex() As Integer
            Dim no As Integer = -1
            For i As Integer = 0 To Me.tSeparateFile.Count - 1
                With Me.tSeparateFile(i)
                    If .index > no Then no = Me.tSeparateFile(i).index
                End With
            Next i
            If no < 0 Then Return 1
            Return no + 1
        End Function
    End Structure

    ''' <summary>
    ''' One F line of common.cfg: the separate file's name, the folder it is backed up to, and its
    ''' index.
    ''' </summary>
    Public Structure typSeparateFile
        Public FileName As String
        Public BackupToFolder As String
        Public index As Integer
        Sub Initialize()
            Me.FileName = ""
            Me.BackupToFolder = ""
            index = 0
        End Sub
        Public Function CloneCopy() As typSeparateFile
            CloneCopy = New typSeparateFile
            CloneCopy.Initialize()
            CloneCopy.FileName = FileName
            CloneCopy.BackupToFolder = Me.BackupToFolder
            CloneCopy.index = Me.index
            Return CloneCopy
        End Function
    End Structure

    Public Structure typSeparateSettings
        Public FileName As String
        Dim FileVersion As String
        Public TotalUpdate As Integer
        Public SepareteUpdate As Integer
        Public MediaType As enmMediaType
        Public isDelete As Boolean
        Public tSetting As List(Of typSetting)

        Public Sub Initialize()
            Dim vFileVersion As System.Diagnostics.FileVersionInfo
            vFileVersion = System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location)
            Me.FileVersion = vFileVersion.FileVersion.ToString
            Me.FileName = ""
            TotalUpdate = 0
            SepareteUpdate = 0
            MediaType = enmMediaType.MediaType1
            isDelete = False
            tSetting = New List(Of typSetting)
        End Sub
        ''' <summary>
        ''' When FileName is Nothing the function returns Nothing, which for a structure is a
        ''' default value whose lists are Nothing, not the initialized copy.
        ''' </summary>
        Public Function CloneCopy() As typSeparateSettings
            Dim wCopy As New typSeparateSettings
            wCopy.Initialize()
            If Me.FileName Is Nothing Then Return Nothing
            wCopy.FileName = Me.FileName
            wCopy.FileVersion = Me.FileVersion
            wCopy.TotalUpdate = Me.TotalUpdate
            wCopy.SepareteUpdate = Me.SepareteUpdate
            wCopy.MediaType = Me.MediaType
            wCopy.isDelete = Me.isDelete
            wCopy.tSetting.Clear()
            For i As Integer = 0 To Me.tSetting.Count - 1
                wCopy.tSetting.Add(Me.tSetting.Item(i).CloneCopy)
            Next i
            Return wCopy
        End Function

        ''' <summary>
        ''' Builds a new keyLog: "S" when the object contains both "&lt;" and "&gt;", else "L",
        ''' followed by one more than the largest numeric suffix among existing keys, padded to
        ''' eight digits. Existing keys L00000003 and S00000007 with object "D:\data" give
        ''' "L00000008"; with no settings the result is "L00000001". Each existing key needs a
        ''' numeric part after its first character, or Substring or CULng throws.
        ''' </summary>
        Public Function GetMaxKey(ByVal tSet As typSetting) As String
            Dim no As ULong
            Dim key As String
            no = 0
            key = " "
            Dim KeyDigits As String = "00000000"
            If tSet.BackupObject.IndexOf("<") >= 0 And tSet.BackupObject.IndexOf(">") >= 0 Then
                key = "S"
            Else
                key = "L"
            End If
            For i As Integer = 0 To Me.tSetting.Count - 1
                KeyDigits = Me.tSetting(i).keyLog.Substring(1)

                If CULng(KeyDigits) > no Then
                    no = CULng(KeyDigits)
                    ' A suffix longer than eight digits resets the running maximum to 0, and later
                    ' keys can still raise it again.
                    If no > 99999999 Then no = 0
                End If
            Next i
            Return key & (no + 1).ToString("00000000")
        End Function

        Public Sub AddSetting(ByVal tPara As typSetting)
            tSetting.Add(tPara)
        End Sub
        Public Sub DelSetting(ByVal Index As Integer)
            tSetting.RemoveAt(Index)
        End Sub
        ''' <summary>
        ''' Reorders tSetting by BackupObject: the names are sorted with Array.Sort's default string
        ''' comparison, a cloned snapshot of all settings is taken, and position i is refilled with
        ''' the first snapshot entry whose object equals the i-th sorted name.
        ''' </summary>
        Public Sub Sort()
            Try
                Dim SortedNames(tSetting.Count - 1) As String
                For i As Integer = 0 To Me.tSetting.Count - 1
                    SortedNames(i) = Me.tSetting(i).BackupObject
                Next i
                Array.Sort(SortedNames)

                ' The snapshot is needed because positions are overwritten while the search still
                ' has to read the old order.
                Dim Settings(Me.tSetting.Count - 1) As typSetting
                For i As Integer = 0 To Settings.Length - 1
                    Settings(i) = Me.tSetting.Item(i).CloneCopy()
                Next i

                For i As Integer = 0 To SortedNames.Length - 1
                    For j As Integer = 0 To Me.tSetting.Count - 1
                        If SortedNames(i) = Settings(j).BackupObject Then
                            ' The whole element is assigned because a List indexer returns a copy
                            ' of a structure, so fields cannot be set through it.
                            Me.tSetting(i) = Settings(j).CloneCopy()
                            Exit For
                        End If
                    Next j
                Next i
            Catch ex As Exception
                ' As in every method here, the error is rethrown as an ApplicationException whose
                ' message starts with the method name and a colon, e.g. "Sort:".
                Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message)
            End Try
        End Sub
    End Structure

    ''' <summary>
    ''' One backed-up object of a separate file, written as one SF line followed by its DF, RD,
    ''' RF and DS lines.
    ''' </summary>
    ''' <summary>typSetting.DayOfWeek (7 つの時刻一覧) の番号</summary>
    Public Class clsDayOfWeek
        ''' <summary>
        ''' Seven members numbered 0 to 6, the same count as the lists typSetting.Initialize creates
        ''' in DayOfWeek.
        ''' </summary>
        Public Enum enmDayStatus
            Backup = 0
            Differ
            Non
            Off
            Sat
            Sun
            Week
        End Enum
    End Class

    ''' <summary>
    ''' One backed-up object and its options; Initialize must run first, since RejectFolder,
    ''' RejectFile and the DayOfWeek array are reference types that would otherwise be Nothing.
    ''' </summary>
    Public Structure typSetting
        Public DoAct As enmActMode
        Public DoDelete As Boolean
        Public BackupObject As String
        Public BackupSpeed As UInt16
        Public AutoCompleter As UInt16
        Public TimeStampFAT As UInt16
        ''' <summary>
        ''' GetMaxKey builds keys of the form "L" or "S" plus eight digits and reads the digits
        ''' after the first character of every existing key.
        ''' </summary>
        Public keyLog As String
        Public DriveLetter As UInt16
        Public RejectFolder As List(Of String)
        Public RejectFile As List(Of String)
        Public BackupKindFolder As enmBackupKindFolder
        Public BackupInterval As UInt16
        Public SaveGeneration As UInt16
        Public DeleteMode As UInt16
        Public SchduleMode As UInt16
        ''' <summary>
        ''' Seven lists indexed 0 to 6, one per day number of a DS line, each holding time strings
        ''' exactly as written.
        ''' </summary>
        Public DayOfWeek() As List(Of String)
        Public IsEncryption As Boolean
        Public PassPhrase As String
        Public IsCompress As Boolean
        Public DomainName As String
        Public ExecuteUser As String
        Public ExecutePass As String
        Public ScriptBefore As String
        Public ScriptAfter As String
        Public ArgBefore As String
        Public ArgAfter As String
        ''' <summary>
        ''' Defaults: speed 3, AutoCompleter 2, TimeStampFAT 1, three generations, no schedule,
        ''' empty lists, and PassPhrase set to the result of DoEncryptPassphrase("").
        ''' </summary>
        Public Sub Initialize()
            DoAct = enmActMode.NOP
            DoDelete = False
            BackupObject = ""
            BackupSpeed = 3
            AutoCompleter = 2
            TimeStampFAT = 1
            keyLog = ""
            DriveLetter = 0
            RejectFolder = New List(Of String)
            RejectFile = New List(Of String)
            BackupKindFolder = enmBackupKindFolder.NOT_DEFINE
            BackupInterval = 0
            SaveGeneration = 3
            DeleteMode = 0
            SchduleMode = 0
            ' ReDim with upper bound 6 gives seven slots, 0 through 6.
            ReDim DayOfWeek(6)
            For i As Integer = 0 To Me.DayOfWeek.Length - 1
                Me.DayOfWeek(i) = New List(Of String)
            Next i
            IsEncryption = False
            PassPhrase = DoEncryptPassphrase("")
            IsCompress = False
            DomainName = ""
            ExecuteUser = ""
            ExecutePass = ""
            ScriptBefore = ""
            ScriptAfter = ""
            ArgBefore = ""
            ArgAfter = ""
        End Sub

        ''' <summary>
        ''' Full copy with fresh lists for RejectFolder, RejectFile and each DayOfWeek slot; only
        ''' the strings themselves are shared.
        ''' </summary>
        Public Function CloneCopy() As typSetting
            CloneCopy = New typSetting
            CloneCopy.Initialize()
            CloneCopy.DoAct = Me.DoAct
            CloneCopy.DoDelete = Me.DoDelete
            CloneCopy.BackupObject = Me.BackupObject
            CloneCopy.BackupSpeed = Me.BackupSpeed
            CloneCopy.AutoCompleter = Me.AutoCompleter
            CloneCopy.TimeStampFAT = Me.TimeStampFAT
            CloneCopy.keyLog = Me.keyLog
            CloneCopy.DriveLetter = Me.DriveLetter
            CloneCopy.RejectFolder.Clear()
            CloneCopy.RejectFile.Clear()
            For Each s As String In Me.RejectFolder
                CloneCopy.RejectFolder.Add(s)
            Next s
            For Each s As String In Me.RejectFile
                CloneCopy.RejectFile.Add(s)
            Next s
            CloneCopy.BackupKindFolder = Me.BackupKindFolder
            CloneCopy.BackupInterval = Me.BackupInterval
            CloneCopy.SaveGeneration = Me.SaveGeneration
            CloneCopy.DeleteMode = Me.DeleteMode
            CloneCopy.SchduleMode = Me.SchduleMode
            For i As Integer = 0 To UBound(Me.DayOfWeek)
                CloneCopy.DayOfWeek(i).Clear()
                CloneCopy.DayOfWeek(i).InsertRange(0, Me.DayOfWeek(i))
            Next i
            CloneCopy.IsEncryption = Me.IsEncryption
            ' An empty passphrase is first replaced by DoEncryptPassphrase(""), the value
            ' Initialize uses, so the copy carries that value rather than an empty string.
            If Me.PassPhrase = "" Then Me.PassPhrase = DoEncryptPassphrase("")
            CloneCopy.PassPhrase = Me.PassPhrase
            CloneCopy.IsCompress = Me.IsCompress
            CloneCopy.DomainName = Me.DomainName
            CloneCopy.ExecuteUser = Me.ExecuteUser
            CloneCopy.ExecutePass = Me.ExecutePass
            CloneCopy.ScriptBefore = Me.ScriptBefore
            CloneCopy.ScriptAfter = Me.ScriptAfter
            CloneCopy.ArgBefore = Me.ArgBefore
            CloneCopy.ArgAfter = Me.ArgAfter
            Return CloneCopy
        End Function

        ''' <summary>
        ''' Compares only the DF and DS options; BackupObject, DoAct, keyLog, speed and the reject
        ''' lists are ignored. BackupKindFolder counts only when isCheckAll is True, and the
        ''' schedule only when this instance's kind is BACKUP_TO_SCHEDULE. Each day's times are
        ''' joined with commas, so ["07:00","12:00"] and ["07:00"] differ, as does the same set in
        ''' another order.
        ''' </summary>
        Public Function Compare(ByVal tSet As typSetting, Optional ByVal isCheckAll As Boolean = False) As Boolean
            If isCheckAll Then
                If Me.BackupKindFolder <> tSet.BackupKindFolder Then Return False
            End If
            If Me.BackupInterval <> tSet.BackupInterval Then Return False
            If Me.SaveGeneration <> tSet.SaveGeneration Then Return False
            If Me.DeleteMode <> tSet.DeleteMode Then Return False

            If Me.BackupKindFolder = enmBackupKindFolder.BACKUP_TO_SCHEDULE Then
                For i As Integer = 0 To Me.DayOfWeek.Length - 1
                    If String.Join(",", Me.DayOfWeek(i).ToArray()) <> String.Join(",", tSet.DayOfWeek(i).ToArray()) Then Return False
                Next i
            End If

            If Me.IsEncryption <> tSet.IsEncryption Then Return False
            If Me.PassPhrase <> tSet.PassPhrase Then Return False
            If Me.IsCompress <> tSet.IsCompress Then Return False
            If Me.DomainName <> tSet.DomainName Then Return False
            If Me.ExecuteUser <> tSet.ExecuteUser Then Return False
            If Me.ExecutePass <> tSet.ExecutePass Then Return False
            ' Scripts and their arguments are compared case-insensitively, while domain, user and
            ' passwords must match exactly.
            If Me.ScriptBefore.ToLower <> tSet.ScriptBefore.ToLower Then Return False
            If Me.ScriptAfter.ToLower <> tSet.ScriptAfter.ToLower Then Return False
            If Me.ArgBefore.ToLower <> tSet.ArgBefore.ToLower Then Return False
            If Me.ArgAfter.ToLower <> tSet.ArgAfter.ToLower Then Return False
            Return True
        End Function

        Public Sub SetBackupSpeed(ByVal value As UInt16)
            Me.BackupSpeed = value
        End Sub
        Public Sub SetAutoCompleter(ByVal value As UInt16)
            Me.AutoCompleter = value
        End Sub
        ''' <summary>
        ''' Stores the flag as 1 or 0, the numbers the SF line carries.
        ''' </summary>
        Public Sub SetDriveLetter(ByVal value As Boolean)
            If value Then Me.DriveLetter = 1 _
            Else Me.DriveLetter = 0
        End Sub
        Public Sub SetTimeStampFAT(ByVal value As Boolean)
            If value Then Me.TimeStampFAT = 1 _
            Else Me.TimeStampFAT = 0
        End Sub
        Public Sub SetBackupObject(ByVal value As String)
            Me.BackupObject = value
        End Sub
        Public Function GetBackupObject() As String
            Return Me.BackupObject
        End Function
        Public Sub SetDoAct(ByVal value As enmActMode)
            Me.DoAct = value
        End Sub
        Public Sub SetDoDelete(ByVal value As Boolean)
            Me.DoDelete = value
        End Sub

        Public Sub SetPassphrase(ByVal value As String)
            Me.PassPhrase = value
        End Sub
        ''' <summary>
        ''' 実行スクリプトの設定
        ''' </summary>
        ''' <param name="DomainName">実行するドメイン名</param>
        ''' <param name="User">実行するユーザー名</param>
        ''' <param name="Pass">実行するパスワード</param>
        Public Sub SetInfoOfExecuteScript(ByVal ScriptBefore As String, ByVal ScriptAfter As String, _
                                          ByVal DomainName As String, ByVal User As String, ByVal Pass As String)
            ' Each full script text is handed to DivideScriptToPart together with the pair of
            ' fields that hold its script and its arguments.
            Call DivideScriptToPart(ScriptBefore, Me.ScriptBefore, Me.ArgBefore)
            Call DivideScriptToPart(ScriptAfter, Me.ScriptAfter, Me.ArgAfter)
            Me.DomainName = DomainName
            Me.ExecuteUser = User
            ' Cleared first, so an empty Pass leaves ExecutePass empty.
            Me.ExecutePass = ""
            If Pass.Length > 0 Then
                ' The buffer holds one byte per character of Pass; EzCrypt receives Pass and the
                ' buffer's first element, then the bytes are read back as ASCII and trailing NUL
                ' characters are trimmed off.
                Dim wByte(Pass.Length - 1) As Byte
                EzCrypt(Pass, wByte(0))
                Me.ExecutePass = System.Text.Encoding.ASCII.GetString(wByte).TrimEnd(Microsoft.VisualBasic.ChrW(0))
            End If

        End Sub


    End Structure

    ''' <summary>
    ''' Loads common.cfg from SettingPath into tSettingMain and, when IsReadSeparate is True, each
    ''' listed separate file into tSettingsSeparate. It returns False only when common.cfg is
    ''' missing, leaving both ByRef arguments unassigned; any other failure is rethrown with a
    ''' message starting "Read:".
    ''' </summary>
    Public Function Read(ByVal SettingPath As String, _
                         ByVal IsReadSeparate As Boolean, ByRef tSettingMain As typSettingMain, ByRef tSettingsSeparate() As typSeparateSettings) As Boolean
        Dim sr As System.IO.StreamReader = Nothing

        Try
            Dim line As String
            Dim fields() As String
            Dim tRead As New typSettingMain
            Dim tSepa() As typSeparateSettings

            tRead.Initialize()
            If System.IO.File.Exists(System.IO.Path.Combine(SettingPath, "common.cfg")) = False Then Return False
            sr = New System.IO.StreamReader(System.IO.Path.Combine(SettingPath, "common.cfg"), System.Text.Encoding.UTF8)

            ' The Initialize defaults are dropped so the lists hold only what the file's C, E and
            ' F lines give; without a C line the flags and interval keep their Initialize values.
            tRead.RejectFileName.Clear()
            tRead.RejectFolderName.Clear()
            While Not sr.EndOfStream
                line = sr.ReadLine()
                ' Lines are dispatched on their first character, and "#" lines and unknown letters
                ' are ignored.
                If line.Substring(0, 1) = CHAR_HEAD Then
                Else
                    Select Case line.Substring(0, 1)
                        Case "C"
                            Call AnalyzeM_C(line, tRead)
                        Case "E"
                            Call AnalyzeM_E(line, tRead)
                        Case "F"
                            Call AnalyzeM_F(line, tRead)
                    End Select
                End If
            End While
            sr.Close()
            sr.Dispose()

            tSettingMain = tRead

            ' With IsReadSeparate False the function returns here and tSettingsSeparate is not
            ' assigned.
            If IsReadSeparate = False Then Return True

            ' isExists is True after an SF line with an object and False after one whose object is
            ' blank; while it is False the DF, RD, RF and DS lines that follow are skipped, so a
            ' dropped object does not shift cntDF.
            Dim isExists As Boolean = True
            tSepa = Nothing
            Dim cntDF As Integer = 0
            For i As Integer = 0 To tRead.tSeparateFile.Count - 1
                ' cntDF counts the DF lines of this file and starts at -1, so the first
                ' DF lands on entry 0. RD and RF lines use it, so they must come after the DF
                ' of their entry; those before any DF are dropped.
                cntDF = -1
                ' The array grows by one for every F entry before the existence check, so tSepa(i)
                ' always belongs to tSeparateFile(i); a missing file leaves its slot initialized
                ' with an empty FileName, which Write then skips.
                If tSepa Is Nothing Then
                    ReDim tSepa(0)
                Else
                    ReDim Preserve tSepa(tSepa.Length)
                End If
                tSepa(tSepa.Length - 1).Initialize()


                If System.IO.File.Exists(System.IO.Path.Combine(SettingPath, tRead.tSeparateFile(i).FileName)) = False Then Continue For

                sr = New System.IO.StreamReader(System.IO.Path.Combine(SettingPath, tRead.tSeparateFile(i).FileName), System.Text.Encoding.UTF8)
                While Not sr.EndOfStream
                    line = sr.ReadLine()
                    ' Blank and "#" lines are skipped, and the first field selects the record
                    ' type.
                    If line = "" Then Continue While
                    If line.Substring(0, 1) = CHAR_HEAD Then Continue While
                    fields = Split(line, CHAR_LIMIT_1)
                    Select Case fields(0)
                        Case "I"
                            Call AnalyzeS_I(line, tRead.tSeparateFile(i).FileName, tSepa(i))
                        Case "SF"
                            isExists = True
                            AnalyzeS_Common(line, tSepa(i), isExists)
                        Case "DF"
                            If isExists Then AnalyzeS_DF(line, tSepa(i), cntDF)
                        Case "RD", "RF"
                            If isExists Then AnalyzeS_RDRF(line, tSepa(i), cntDF)
                        Case "DS"
                            ' DS lines always apply to the last setting added, while DF, RD and RF
                            ' use cntDF.
                            If isExists Then AnalyzeS_DS(line, tSepa(i))
                    End Select
                End While
                sr.Close()
                sr.Dispose()
            Next i

            ' Nothing when common.cfg lists no separate files.
            tSettingsSeparate = tSepa

            Return True
        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Writes the separate files and then common.cfg into SettingPath. When listNotDelete is given,
    ''' every *.cfg there whose name is not in the list is deleted first, and separate files named
    ''' in the list are not rewritten. An IndexTabOfBackupFrom of 0 or more limits writing to that
    ''' one separate file, while -1 writes all of them. It returns False only when separate writing
    ''' is requested and tSettingsSeparate is Nothing, after the deletion has already run.
    ''' </summary>
    Public Function Write(ByVal SettingPath As String, _
                          ByVal IsWriteSeparate As Boolean, ByVal tSettingMain As typSettingMain, ByVal tSettingsSeparate() As typSeparateSettings, _
                          Optional ByVal IndexTabOfBackupFrom As Integer = -1, Optional ByVal listNotDelete As List(Of String) = Nothing) As Boolean
        Dim sw As System.IO.StreamWriter = Nothing

        Try
            ' Creates the SettingPath folder, with or without a trailing separator.
            If System.IO.Directory.Exists(AddFolderSlash(SettingPath)) = False Then
                System.IO.Directory.CreateDirectory(AddFolderSlash(SettingPath))
            End If
            '登録ファイルを削除 2016.05.06
            If listNotDelete Is Nothing Then
            Else
                Dim isExists As Boolean = False
                ' Matching is on full lowercased paths, so "C:\Set\A.cfg" matches the name "a.cfg"
                ' when SettingPath is "C:\Set"; common.cfg is deleted here too unless listed, and
                ' it is rewritten at the end.
                Dim delArray() As String = System.IO.Directory.GetFiles(SettingPath, "*.cfg")
                For Each path As String In delArray
                    isExists = False
                    For Each wName As String In listNotDelete
                        If path.ToLower = System.IO.Path.Combine(SettingPath, wName).ToLower Then isExists = True : Exit For
                    Next wName
                    If isExists = False Then
                        System.IO.File.Delete(path)
                    End If
                Next path

            End If

            If IsWriteSeparate Then
                If tSettingsSeparate Is Nothing Then Return False

                ' FilesRow(i) holds the temporary file written for separate file i; slots outside
                ' the chosen range, or skipped, stay Nothing and are passed over when copying.
                Dim FilesRow(tSettingsSeparate.Length - 1) As String

                Dim StartIndex As Integer
                Dim EndIndex As Integer
                If IndexTabOfBackupFrom >= 0 Then '指定タブのセパレート設定ファイルのみを書き込む
                    StartIndex = IndexTabOfBackupFrom
                    EndIndex = IndexTabOfBackupFrom
                Else 'すべてのセパレート設定ファイルを書き込む
                    StartIndex = 0
                    EndIndex = tSettingsSeparate.Length - 1
                End If

                For i As Integer = StartIndex To EndIndex
                    If tSettingsSeparate(i).FileName Is Nothing Then Continue For
                    If tSettingsSeparate(i).FileName = "" Then Continue For
                    If listNotDelete Is Nothing Then
                    Else
                        For Each wName As String In listNotDelete
                            ' GoTo NEXT_I leaves this file before any writer is opened for it.
                            If tSettingsSeparate(i).FileName.ToLower = wName.ToLower Then GoTo NEXT_I 'セパレート設定ファイルが登録ファイルに入っていた場合、すでにセパレートファイル作成済みのため無視 2016.05.06
                        Next wName
                    End If

                    Dim CntTotal As Integer = 0
                    Dim CntSepa As Integer = 0
                    Dim isExists As Boolean = True

                    ' Every file is written to its own temporary file and copied into SettingPath
                    ' only after all are written, so an exception while writing never puts a
                    ' half-written separate file in place.
                    FilesRow(i) = My.Computer.FileSystem.GetTempFileName()
                    sw = New System.IO.StreamWriter(System.IO.File.OpenWrite(FilesRow(i)), System.Text.Encoding.UTF8)

                    Call WriteS_I(sw, tSettingsSeparate(i))
                    ' WriteS_Common returns True or throws, so each SF line is followed by its DF,
                    ' RD, RF and DS lines in the order Read expects.
                    For Each tSet As typSetting In tSettingsSeparate(i).tSetting
                        If WriteS_Common(sw, tSet, tSettingsSeparate(i).isDelete) Then
                            Call WriteS_DF(sw, tSet)
                            Call WriteS_RD(sw, tSet)
                            Call WriteS_RF(sw, tSet)
                            Call WriteS_DS(sw, tSet)
                        End If
                    Next tSet
                    sw.Close()
                    sw.Dispose()
NEXT_I:
                Next i
                For i As Integer = 0 To FilesRow.Length - 1

                    If FilesRow(i) Is Nothing Then Continue For
                    If FilesRow(i) = "" Then Continue For

                    ' File.Copy with overwrite True replaces any existing file of that name, then
                    ' the temporary file is removed.
                    System.IO.File.Copy(FilesRow(i), System.IO.Path.Combine(SettingPath, tSettingsSeparate(i).FileName), True)
                    System.IO.File.Delete(FilesRow(i))
                Next i
            End If

            ' common.cfg goes through a temporary file the same way, after the separate files: C
            ' line, then E lines, then F lines.
            Dim FilePath As String = My.Computer.FileSystem.GetTempFileName()
            sw = New System.IO.StreamWriter(System.IO.File.OpenWrite(FilePath), System.Text.Encoding.UTF8)

            Call WriteRecordM_C(sw, tSettingMain)
            Call WriteRecordM_E(sw, tSettingMain)
            Call WriteRecordM_F(sw, tSettingMain)

            sw.Close()
            sw.Dispose()

            System.IO.File.Copy(FilePath, System.IO.Path.Combine(SettingPath, "common.cfg"), True)
            System.IO.File.Delete(FilePath)
            Return True
        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Parses "C|hide|update|onegen|interval|names". The first two flags are stored inverted, so
    ''' "C|0|0|1|30|desktop.ini,thumbs.db" gives IsRejectHideFile True, IsUpdateProg True,
    ''' IsOneGeneration True, interval 30 and two reject names. Lines with fewer than six fields are
    ''' ignored.
    ''' </summary>
    Private Sub AnalyzeM_C(ByVal strAnalyze As String, ByRef tReadMain As typSettingMain)
        Try
            Dim fields() As String = Split(strAnalyze, CHAR_LIMIT_1)
            If fields.Length < 6 Then Exit Sub

            tReadMain.IsRejectHideFile = Not ChgBinToBool(fields(1))
            tReadMain.IsUpdateProg = Not ChgBinToBool(fields(2))
            tReadMain.IsOneGeneration = ChgBinToBool(fields(3))
            tReadMain.SaveLogInterval = CInt(fields(4))
            ' An empty name field leaves RejectFileName as it was, which after Read's Clear means
            ' empty.
            If fields(5) = "" Then Exit Sub

            Dim wFileName() As String = Split(fields(5), CHAR_LIMIT_3)

            tReadMain.RejectFileName.Clear()
            If wFileName Is Nothing Then Exit Sub
            For i As Integer = 0 To UBound(wFileName)
                tReadMain.RejectFileName.Add(wFileName(i))
            Next i
        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Each E line adds one folder, lowercased, without checking for duplicates.
    ''' </summary>
    Private Sub AnalyzeM_E(ByVal strAnalyze As String, ByRef tReadMain As typSettingMain)
        Try
            Dim fields() As String = Split(strAnalyze, CHAR_LIMIT_1)
            If fields.Length < 2 Then Exit Sub
            tReadMain.RejectFolderName.Add(fields(1).ToLower)
        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Parses "F|name|folder|index" into a separate-file entry and also adds the entry's backup
    ''' folder, lowercased, to RejectFolderName unless it is already there.
    ''' </summary>
    Private Sub AnalyzeM_F(ByVal strAnalyze As String, ByRef tReadMain As typSettingMain)
        Try
            Dim fields() As String = Split(strAnalyze, CHAR_LIMIT_1)
            If fields.Length < 3 Then Exit Sub

            Dim tFile As New typSeparateFile
            '======== 2016.04.21
            tFile.FileName = fields(1)
            tFile.BackupToFolder = fields(2)
            tFile.index = CInt(fields(3))
            tReadMain.AddSeparateFile(tFile)
            For i As Integer = 0 To tReadMain.RejectFolderName.Count - 1
                If tReadMain.RejectFolderName(i) = tFile.BackupToFolder.ToLower Then Exit Sub
            Next i
            tReadMain.RejectFolderName.Add(tFile.BackupToFolder.ToLower)
        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the inverse of AnalyzeM_C; the Initialize defaults give
    ''' "C|0|0|0|30|desktop.ini,thumbs.db,*.lnk", and an empty RejectFileName leaves the line ending
    ''' in "|", which still splits into six fields.
    ''' </summary>
    Private Sub WriteRecordM_C(ByVal sw As System.IO.StreamWriter, ByVal tSettingMain As typSettingMain)
        Try
            Dim strTmp As String = ""
            strTmp = "C|"
            strTmp = strTmp & ChgBoolToBin(Not tSettingMain.IsRejectHideFile) & "|"
            strTmp = strTmp & ChgBoolToBin(Not tSettingMain.IsUpdateProg) & "|"
            strTmp = strTmp & ChgBoolToBin(tSettingMain.IsOneGeneration) & "|"
            strTmp = strTmp & tSettingMain.SaveLogInterval.ToString & "|"
            Dim FileNames As String = ""
            For i As Integer = 0 To tSettingMain.RejectFileName.Count - 1
                FileNames = FileNames & tSettingMain.RejectFileName(i) & CHAR_LIMIT_3
            Next
            ' The loop leaves one trailing comma, removed here.
            If FileNames <> "" Then strTmp = strTmp & FileNames.Remove(FileNames.Length - 1, 1)
            sw.WriteLine(strTmp)
        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' One "E|folder" line per reject folder, lowercased; an empty list writes nothing.
    ''' </summary>
    Private Sub WriteRecordM_E(ByVal sw As System.IO.StreamWriter, ByVal tSettingMain As typSettingMain)
        Try
            If tSettingMain.RejectFolderName.Count = 0 Then Exit Sub
            For Each strDefName As String In tSettingMain.RejectFolderName
                sw.WriteLine("E|" & strDefName.ToLower)
            Next

        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' One F line per separate file, in list order, read back by AnalyzeM_F.
    ''' </summary>
    Private Sub WriteRecordM_F(ByVal sw As System.IO.StreamWriter, ByVal tSettingMain As typSettingMain)
        Try
            If tSettingMain.tSeparateFile Is Nothing Then Exit Sub

            For i As Integer = 0 To tSettingMain.tSeparateFile.Count - 1
                With tSettingMain.tSeparateFile(i)
                    sw.WriteLine("F|" & .FileName & "|" & .BackupToFolder & "|" & _
                                                                 .index.ToString)
                End With
            Next i
        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Parses "I|version|total|separate|media"; lines with fewer than five fields change nothing.
    ''' </summary>
    Private Sub AnalyzeS_I(ByVal strAnalyze As String, ByVal MeName As String, ByRef tReadSeparate As typSeparateSettings)
        Try
            Dim fields() As String = Split(strAnalyze, CHAR_LIMIT_1)
            If fields.Length < 5 Then Exit Sub

            tReadSeparate.FileName = MeName
            tReadSeparate.FileVersion = fields(1)
            tReadSeparate.TotalUpdate = CInt(fields(2))
            tReadSeparate.SepareteUpdate = CInt(fields(3))
            tReadSeparate.MediaType = GetEnumMediaType(CInt(fields(4)))
        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Parses "SF|act|object|speed|completer|key|fat|drive" and appends a new setting; a blank
    ''' object sets isExists False and appends nothing. Act "0" to "2" map to NOP, OP and SUBPAR,
    ''' and "3" or any other text to DEL. Missing TimeStampFAT and DriveLetter become 0, not the
    ''' Initialize defaults, so "SF|1|D:\data|3|2|L00000001" gives OP, speed 3, completer 2, that
    ''' key and TimeStampFAT 0.
    ''' </summary>
    Private Sub AnalyzeS_Common(ByVal strAnalyze As String, ByRef tReadSeparate As typSeparateSettings, _
                                Optional ByRef isExists As Boolean = True)
        Try
            Dim fields() As String = Split(strAnalyze, CHAR_LIMIT_1)
            If fields.Length < 3 Then Exit Sub
            If fields(2).Trim = "" Then
                isExists = False
                Exit Sub
            End If
            Dim tSetting As New typSetting
            tSetting.Initialize()

            Select Case fields(1)
                Case "0"
                    tSetting.DoAct = enmActMode.NOP
                Case "1"
                    tSetting.DoAct = enmActMode.OP
                Case "2"
                    tSetting.DoAct = enmActMode.SUBPAR
                Case "3"
                    tSetting.DoAct = enmActMode.DEL
                Case Else
                    tSetting.DoAct = enmActMode.DEL
            End Select

            tSetting.BackupObject = fields(2)
            If fields.Length > 3 Then tSetting.BackupSpeed = CUShort(fields(3))
            If fields.Length > 4 Then tSetting.AutoCompleter = CUShort(fields(4))
            If fields.Length > 5 Then tSetting.keyLog = fields(5)
            If fields.Length > 6 Then tSetting.TimeStampFAT = CUShort(fields(6)) Else tSetting.TimeStampFAT = 0
            If fields.Length > 7 Then tSetting.DriveLetter = CUShort(fields(7)) Else tSetting.DriveLetter = 0

            tReadSeparate.tSetting.Add(tSetting)

        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fills RejectFolder (RD) or RejectFile (RF) of setting cntDF, the one the latest DF line
    ''' updated, replacing its earlier entries and skipping blank fields.
    ''' </summary>
    Private Sub AnalyzeS_RDRF(ByVal strAnalyze As String, ByRef tReadSeparate As typSeparateSettings, ByVal cntDF As Integer)
        Try
            Dim fields() As String = Split(strAnalyze, CHAR_LIMIT_1)
            If fields.Length < 2 Then Exit Sub
            If cntDF < 0 Then Exit Sub

            Select Case fields(0)
                Case "RD"
                    ' Clear and Add work through the copy the List indexer returns, because
                    ' RejectFolder and RejectFile are list references shared with the stored
                    ' element.
                    tReadSeparate.tSetting(cntDF).RejectFolder.Clear()
                    For i As Integer = 1 To fields.Length - 1
                        If fields(i).Trim <> "" Then tReadSeparate.tSetting(cntDF).RejectFolder.Add(fields(i))
                    Next i
                Case "RF"
                    tReadSeparate.tSetting(cntDF).RejectFile.Clear()
                    For i As Integer = 1 To fields.Length - 1
                        If fields(i).Trim <> "" Then tReadSeparate.tSetting(cntDF).RejectFile.Add(fields(i))
                    Next i
            End Select
        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Each DF line advances cntDF and updates that setting, so the n-th DF line applies to the
    ''' n-th setting added by SF lines. The element is cloned, edited and stored back, because a
    ''' List indexer returns a copy of a structure. Fields: 1 kind, 2 interval, 3 generations, 4
    ''' delete mode, 5 encryption, 6 passphrase, 7 compress, 8 domain, 9 user, 10 password, 11 and
    ''' 12 scripts, 13 and 14 optional arguments.
    ''' </summary>
    Private Sub AnalyzeS_DF(ByVal strAnalyze As String, ByRef tReadSeparate As typSeparateSettings, ByRef cntDF As Integer)
        Try
            Dim fields() As String = Split(strAnalyze, CHAR_LIMIT_1)
            If fields.Length < 5 Then Exit Sub
            Dim wSet As New typSetting
            wSet.Initialize()

            cntDF = cntDF + 1
            wSet = tReadSeparate.tSetting(cntDF).CloneCopy

            wSet.BackupKindFolder = GetEnumBackupKindFolder(CInt(fields(1)))
            wSet.BackupInterval = CUShort(fields(2))
            wSet.SaveGeneration = CUShort(fields(3))
            wSet.DeleteMode = CUShort(fields(4))
            wSet.IsEncryption = ChgBinToBool(fields(5))
            wSet.PassPhrase = fields(6)
            wSet.IsCompress = ChgBinToBool(fields(7))
            wSet.DomainName = fields(8)
            wSet.ExecuteUser = fields(9)
            wSet.ExecutePass = fields(10)
            wSet.ScriptBefore = fields(11)
            wSet.ScriptAfter = fields(12)
            If fields.Length >= 14 Then wSet.ArgBefore = fields(13)
            If fields.Length >= 15 Then wSet.ArgAfter = fields(14)
            tReadSeparate.tSetting(cntDF) = wSet.CloneCopy


        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Parses "DS|mode|day/time,time|..." into the last setting added. "DS|1|0/07:00,12:00|5/18:00"
    ''' sets SchduleMode 1, puts 07:00 and 12:00 in list 0 and 18:00 in list 5, and empties the
    ''' other five lists, because fresh lists replace the old schedule. A line with no day groups,
    ''' as WriteS_DS writes when there is no schedule, changes nothing.
    ''' </summary>
    Private Sub AnalyzeS_DS(ByVal strAnalyze As String, ByRef tReadSeparate As typSeparateSettings)
        Try
            Dim DayOfWeek() As List(Of String)
            Dim fields() As String = Split(strAnalyze, CHAR_LIMIT_1)
            If fields.Length < 3 Then Exit Sub
            Dim wSet As New typSetting
            wSet.Initialize()

            wSet = tReadSeparate.tSetting(tReadSeparate.tSetting.Count - 1).CloneCopy

            ReDim DayOfWeek(6)
            For i As Integer = 0 To UBound(DayOfWeek)
                DayOfWeek(i) = New List(Of String)
            Next i

            wSet.SchduleMode = CUShort(fields(1))
            If fields(2) = "" Then Exit Sub
            For i As Integer = 2 To fields.Length - 1
                Dim wPart() As String = Split(fields(i), CHAR_LIMIT_2)
                If wPart Is Nothing Then Exit For
                Dim index As Integer = CInt(wPart(0))
                If index > DayOfWeek.Length Then Exit For
                Dim TimeOfday() As String = Split(wPart(1), CHAR_LIMIT_3)
                If TimeOfday Is Nothing Then Exit For
                For j As Integer = 0 To TimeOfday.Length - 1
                    DayOfWeek(index).Add(TimeOfday(j))
                Next j
            Next i
            wSet.DayOfWeek = DayOfWeek
            tReadSeparate.tSetting(tReadSeparate.tSetting.Count - 1) = wSet.CloneCopy
        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes "I|version|total|separate|media"; the version is the running assembly's file version
    ''' at write time, not the FileVersion stored in the structure, and the media type is written as
    ''' its number.
    ''' </summary>
    Private Sub WriteS_I(ByVal sw As System.IO.StreamWriter, ByVal tSettingsSeparate As typSeparateSettings)
        Try
            Dim strTmp As String
            strTmp = "I|"
            Dim vFileVersion As System.Diagnostics.FileVersionInfo
            vFileVersion = System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location)

            strTmp = strTmp & vFileVersion.FileVersion.ToString & "|"
            strTmp = strTmp & tSettingsSeparate.TotalUpdate.ToString & "|"
            strTmp = strTmp & tSettingsSeparate.SepareteUpdate.ToString & "|"
            strTmp = strTmp & DumpMediaType(tSettingsSeparate.MediaType)
            sw.WriteLine(strTmp)
        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the SF line, mapping NOP, OP, SUBPAR and DEL to 0, 1, 2 and 3, the values
    ''' AnalyzeS_Common reads back; OP, "D:\data", speed 3, completer 2, key L00000001, FAT 1 and
    ''' drive 0 give "SF|1|D:\data|3|2|L00000001|1|0".
    ''' </summary>
    Private Function WriteS_Common(ByVal sw As System.IO.StreamWriter, ByVal tSetting As typSetting, _
                                   Optional ByVal isDelete As Boolean = False) As Boolean
        Try
            Dim strTmp As String = ""
            Select Case tSetting.DoAct
                Case enmActMode.NOP
                    strTmp = "SF|0|"
                Case enmActMode.OP
                    strTmp = "SF|" & CInt(enmActMode.OP).ToString & "|"
                Case enmActMode.SUBPAR
                    strTmp = "SF|2|"
                Case enmActMode.DEL
                    strTmp = "SF|3|"
            End Select

            strTmp = strTmp & tSetting.BackupObject & "|"
            strTmp = strTmp & tSetting.BackupSpeed.ToString & "|"
            strTmp = strTmp & tSetting.AutoCompleter.ToString & "|"
            strTmp = strTmp & tSetting.keyLog & "|"
            strTmp = strTmp & tSetting.TimeStampFAT.ToString & "|"
            strTmp = strTmp & tSetting.DriveLetter.ToString & "|"
            ' Removes the single trailing separator that the field appends leave; the writers
            ' below trim the same way.
            If strTmp.Substring(strTmp.Length - 1, 1) = CHAR_LIMIT_1 Then strTmp = strTmp.Substring(0, strTmp.Length - 1)
            sw.WriteLine(strTmp)
            Return True
        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Writes the DF line in the field order AnalyzeS_DF reads. With isMedia False the stored
    ''' passphrase is written as it is; with True it is replaced by ChallengeCode of
    ''' DoDecryptPassphrase's result and the licence key parts. The line ends with the ArgAfter
    ''' field, so it splits into fifteen fields even when the arguments are empty.
    ''' </summary>
    Private Sub WriteS_DF(ByVal sw As System.IO.StreamWriter, ByVal tSetting As typSetting, Optional ByVal isMedia As Boolean = False)
        Const IsMediaTrue = True
        Try
            Dim strTmp As String = "DF|"

            strTmp = strTmp & DumpKindFolder(tSetting.BackupKindFolder) & "|"
            strTmp = strTmp & tSetting.BackupInterval.ToString & "|"
            strTmp = strTmp & tSetting.SaveGeneration.ToString & "|"
            strTmp = strTmp & tSetting.DeleteMode.ToString & "|"
            strTmp = strTmp & ChgBoolToBin(tSetting.IsEncryption) & "|"
            If isMedia = False Then
                strTmp = strTmp & tSetting.PassPhrase & "|"
            ElseIf isMedia = IsMediaTrue Then
                strTmp = strTmp & ChallengeCode(DoDecryptPassphrase(tSetting.PassPhrase), _LicenceKey) & "|"
            End If
            strTmp = strTmp & ChgBoolToBin(tSetting.IsCompress) & "|"
            strTmp = strTmp & tSetting.DomainName & "|"
            strTmp = strTmp & tSetting.ExecuteUser & "|"
            strTmp = strTmp & tSetting.ExecutePass & "|"
            strTmp = strTmp & tSetting.ScriptBefore & "|"
            strTmp = strTmp & tSetting.ScriptAfter & "|"
            strTmp = strTmp & tSetting.ArgBefore & "|"
            strTmp = strTmp & tSetting.ArgAfter & "|"
            If strTmp.Substring(strTmp.Length - 1, 1) = CHAR_LIMIT_1 Then strTmp = strTmp.Substring(0, strTmp.Length - 1)
            sw.WriteLine(strTmp)
        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes "RD|folder|folder..."; an empty list writes no line, and Read then keeps the empty
    ''' list from Initialize.
    ''' </summary>
    Private Sub WriteS_RD(ByVal sw As System.IO.StreamWriter, ByVal tSetting As typSetting)
        Try
            Dim strTmp As String = ""
            If tSetting.RejectFolder.Count = 0 Then Exit Sub
            strTmp = "RD|"
            For Each strDefName As String In tSetting.RejectFolder
                strTmp = strTmp & strDefName & "|"
            Next
            If strTmp.Substring(strTmp.Length - 1, 1) = CHAR_LIMIT_1 Then strTmp = strTmp.Substring(0, strTmp.Length - 1)
            sw.WriteLine(strTmp)
        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same layout as WriteS_RD, for RF.
    ''' </summary>
    Private Sub WriteS_RF(ByVal sw As System.IO.StreamWriter, ByVal tSetting As typSetting)
        Try
            Dim strTmp As String = ""
            If tSetting.RejectFile.Count = 0 Then Exit Sub
            strTmp = "RF|"
            For Each strDefName As String In tSetting.RejectFile
                strTmp = strTmp & strDefName & "|"
            Next
            If strTmp.Substring(strTmp.Length - 1, 1) = CHAR_LIMIT_1 Then strTmp = strTmp.Substring(0, strTmp.Length - 1)
            sw.WriteLine(strTmp)
        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes "DS|mode|day/times|...", listing only days that have times; it is the inverse of
    ''' AnalyzeS_DS.
    ''' </summary>
    Private Sub WriteS_DS(ByVal sw As System.IO.StreamWriter, ByVal tSetting As typSetting)
        Try
            Dim strTmp As String = "DS|"
            Dim DayOfWeek() As List(Of String) = Nothing
            Dim TimeOfDay As String

            ' For any kind other than BACKUP_TO_SCHEDULE the mode is written as 0 with no days.
            ' DayOfWeek is an array shared with the caller's setting even though tSetting is
            ' ByVal, so replacing its elements here empties the caller's day lists too, while
            ' SchduleMode is reset only in this copy.
            If tSetting.BackupKindFolder <> enmBackupKindFolder.BACKUP_TO_SCHEDULE Then
                tSetting.SchduleMode = 0 '初期化 2016.04.21
                For i As Integer = 0 To tSetting.DayOfWeek.Length - 1
                    tSetting.DayOfWeek(i) = New List(Of String)
                Next i
            End If
            strTmp = strTmp & tSetting.SchduleMode.ToString & "|"
            DayOfWeek = tSetting.DayOfWeek
            For i As Integer = 0 To DayOfWeek.Length - 1
                If DayOfWeek(i).Count <> 0 Then
                    strTmp = strTmp & CStr(i) & CHAR_LIMIT_2
                    For Each TimeOfDay In DayOfWeek(i)
                        strTmp = strTmp & TimeOfDay & CHAR_LIMIT_3
                    Next TimeOfDay
                    ' Turns the comma after a day's last time into the field separator before the
                    ' next day.
                    If strTmp.Substring(strTmp.Length - 1, 1) = CHAR_LIMIT_3 Then
                        strTmp = strTmp.Substring(0, strTmp.Length - 1)
                        strTmp = strTmp & CHAR_LIMIT_1
                    End If
                End If
            Next i
            ' Mode 1 with day 0 holding 07:00 and 12:00 and day 5 holding 18:00 gives
            ' "DS|1|0/07:00,12:00|5/18:00"; with no days this trim leaves "DS|0".
            If strTmp.Substring(strTmp.Length - 1, 1) = CHAR_LIMIT_1 Then strTmp = strTmp.Substring(0, strTmp.Length - 1)
            sw.WriteLine(strTmp)
        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Only "1", after trimming spaces, gives True; "0", any other text and Nothing (whose Trim
    ''' throws and is caught) give False.
    ''' </summary>
    Private Function ChgBinToBool(ByVal strTmp As String) As Boolean
        Try
            Select Case strTmp.Trim
                Case "0"
                    Return False
                Case "1"
                    Return True
                Case Else
                    Return False
            End Select
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes True as "1" and False as "0", the form ChgBinToBool reads.
    ''' </summary>
    Private Function ChgBoolToBin(ByVal IsVale As Boolean) As String
        Const VALUE_TRUE As Boolean = True
        Try
            If IsVale = False Then
                Return "0"
            ElseIf IsVale = VALUE_TRUE Then
                Return "1"
            Else
                Return "0"
            End If
        Catch ex As Exception
            Return "0"
        End Try
    End Function

    ''' <summary>
    ''' Returns the enum's underlying number, which WriteS_DF writes and GetEnumBackupKindFolder
    ''' converts back.
    ''' </summary>
    Private Function DumpKindFolder(ByVal e As enmBackupKindFolder) As Integer
        Return e
    End Function

    Private Function DumpMediaType(ByVal e As enmMediaType) As Integer
        Return e
    End Function

    ''' <summary>
    ''' DumpKindFolder で書いた数値を列挙値に戻す
    ''' </summary>
    Private Function GetEnumBackupKindFolder(ByVal value As Integer) As enmBackupKindFolder
        ' CType does no range check, so a number with no named member is kept as that raw number.
        Return CType(value, enmBackupKindFolder)
    End Function

    ''' <summary>
    ''' DumpMediaType で書いた数値を列挙値に戻す
    ''' </summary>
    Private Function GetEnumMediaType(ByVal value As Integer) As enmMediaType
        Return CType(value, enmMediaType)
    End Function

    ''' <summary>
    ''' Writes one separate setting and a matching common.cfg into the folder FolderRI under that
    ''' entry's BackupToFolder. The C and E lines come from SettingM, but only this entry's F line
    ''' is written, and the DF lines carry the challenge form of the passphrase. Unless isOnlyMedia
    ''' is set, TotalUpdate and SepareteUpdate of SettingS(index) rise by one, which the caller sees
    ''' through the ByRef array. On failure a Retry/Cancel box appears; Retry restarts the whole
    ''' attempt through the Do loop.
    ''' </summary>
    Public Function WriteMediaSettings(ByVal index As Integer, ByVal SettingM As typSettingMain, ByRef SettingS() As typSeparateSettings, _
                                       ByVal FolderRI As String, _
                                       Optional ByRef listNotDelete As List(Of String) = Nothing, _
                                       Optional ByVal isOnlyMedia As Boolean = False, _
                                       Optional ByRef msgErr As String = "") As Boolean
        Dim backupFolder As String = ""
        Dim pathCfg As String = ""
        Dim sw As System.IO.StreamWriter = Nothing
        Dim common As String = ""
        Dim pathMedia As String = ""
        Do
            Try

                ' index must be valid for both SettingM.tSeparateFile and SettingS.
                Dim tSubSetting As typSeparateFile = SettingM.tSeparateFile(index)

                'バックアップ先フォルダが存在しないため、セパレートファイルの登録を外し、そのバックアップファイルをdeleteに回す
                backupFolder = IO.Path.Combine(tSubSetting.BackupToFolder, FolderRI)
                ' Destination checks run only when listNotDelete is given. For a network path
                ' whose folder is unreachable, the file name goes into listNotDelete and False is
                ' returned, so a later Write given the same list neither deletes nor rewrites that
                ' file. For a local path, a missing BackupToFolder returns True with nothing
                ' written, and a drive that is not ready prompts to retry or cancel.
                If listNotDelete Is Nothing Then
                ElseIf backupFolder.StartsWith("\\") Then
                    tSubSetting = SettingM.tSeparateFile(index)

                    ' Splitting "\\srv\share" on "\" gives "", "", "srv", "share", so more than
                    ' two parts means a server name is present.
                    Dim wArray() As String = Split(tSubSetting.BackupToFolder, "\")
                    If wArray IsNot Nothing AndAlso wArray.Length > 2 Then 'ネットワークは参照しにいって、アクセス拒否なら処理をスキップする
                        tSubSetting = SettingM.tSeparateFile(index)
                        If Not System.IO.Directory.Exists(AddFolderSlash(tSubSetting.BackupToFolder)) Then
                            listNotDelete.Add(SettingM.tSeparateFile(index).FileName)
                            Return False
                        End If
                    End If
                Else
                    If Not System.IO.Directory.Exists(AddFolderSlash(SettingM.tSeparateFile(index).BackupToFolder)) Then
                        Return True
                    Else
                        Dim di As New IO.DriveInfo(System.IO.Path.GetPathRoot(backupFolder))
                        If Not di.IsReady Then
                            Select Case MessageBox.Show(System.IO.Path.GetPathRoot(backupFolder) + "ドライブの使用準備ができていません。" + vbCrLf _
                                                + "再試行する場合はドライブ接続を確認してから、" + vbCrLf + "[再試行]をクリックしてください。", _
                                                "FileBackup 警告", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
                                Case System.Windows.Forms.DialogResult.Retry
                                    Continue Do
                                Case System.Windows.Forms.DialogResult.Cancel
                                    Return False
                            End Select
                        End If
                    End If
                End If
                ' pathMedia also feeds the error message, so it names the backup folder until the
                ' temporary files are in use.
                pathMedia = backupFolder
                If Not System.IO.Directory.Exists(AddFolderSlash(pathMedia)) Then
                    System.IO.Directory.CreateDirectory(AddFolderSlash(pathMedia))
                End If

                Dim pathTemp As String = System.IO.Path.GetTempPath()
                ' Both files are built in the temp folder under their final names, and File.Create
                ' truncates anything left there.
                pathCfg = System.IO.Path.Combine(pathTemp, "common.cfg")
                pathMedia = pathCfg
                sw = New System.IO.StreamWriter(System.IO.File.Create(pathCfg), System.Text.Encoding.UTF8)
                'M,Fの設定情報をCommonに書き込む
                Call WriteRecordM_C(sw, SettingM)
                Call WriteRecordM_E(sw, SettingM)

                tSubSetting = SettingM.tSeparateFile(index)
                ' Only this entry's F line is written, in the same layout as WriteRecordM_F.
                common = "F|" & tSubSetting.FileName & "|" & tSubSetting.BackupToFolder & "|" & tSubSetting.index
                sw.WriteLine(common)

                sw.Close()
                sw.Dispose()

                ' Path.Combine returns its second argument when that argument is rooted, so for a
                ' rooted BackupToFolder the target is backupFolder\common.cfg.
                System.IO.File.Copy(pathMedia, System.IO.Path.Combine(pathMedia, System.IO.Path.Combine(backupFolder, "common.cfg")), True)

                System.IO.File.Delete(pathMedia)

                pathCfg = System.IO.Path.Combine(pathTemp, SettingM.tSeparateFile(index).FileName)
                pathMedia = pathCfg
                sw = New System.IO.StreamWriter(System.IO.File.Create(pathCfg), System.Text.Encoding.UTF8)
                'Sの設定情報をSepareteに書き込む
                If isOnlyMedia = False Then
                    '設定のメディアへの書き込みをした数を書き込む
                    SettingS(index).TotalUpdate += 1
                    SettingS(index).SepareteUpdate += 1
                End If
                ' WriteS_I writes the counters as they stand now, after any increment above.
                Call WriteS_I(sw, SettingS(index))
                For Each tSet As typSetting In SettingS(index).tSetting
                    If WriteS_Common(sw, tSet, SettingS(index).isDelete) Then
                        ' isMedia True makes the DF line carry the challenge form of the
                        ' passphrase instead of the stored one.
                        Call WriteS_DF(sw, tSet, isMedia:=True)
                        Call WriteS_RD(sw, tSet)
                        Call WriteS_RF(sw, tSet)
                        Call WriteS_DS(sw, tSet)
                    End If
                Next tSet
                sw.Close()
                sw.Dispose()


                System.IO.File.Copy(pathMedia, System.IO.Path.Combine(backupFolder, SettingM.tSeparateFile(index).FileName), True)
                System.IO.File.Delete(pathMedia)

                Return True

            Catch ex As Exception
                ' The exception text is handed back through msgErr whichever button the user
                ' picks.
                msgErr = ex.Message
                Select Case _
                    MessageBox.Show("'" + pathMedia + "'が存在しないか、アクセスできないために変更できません。" + vbCrLf + "再試行する場合はドライブ接続を確認してから、" + vbCrLf + _
                                    "[再試行]をクリックしてください。", _
                                    "FileBackup 警告", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
                    ' Retry starts again from the top of the loop; any other answer returns False.
                    Case System.Windows.Forms.DialogResult.Retry
                        Continue Do
                End Select
                Return False
            Finally
                ' Runs on every exit, including Continue Do; closing an already closed
                ' StreamWriter has no effect, so the Close on the success path does not conflict
                ' with this one.
                If sw IsNot Nothing Then
                    sw.Close()
                    sw.Dispose()
                End If
            End Try
        Loop
    End Function

End Class

' Restores entries from a backup folder to their destination paths, or deletes listed files and
' folders, with a progress dialog, access-log entries and a closing result message. DoAction is
' the single entry point. For a restore it creates a marker .restore file, lets GoRestore walk the
' pipe-delimited entries, and then removes the marker. GoRestore restores each file through
' CommonFunc.RX77Restore, asks about overwrites through ConfirmOverWrite, tallies per-setting
' counts in the typCount array built by GetInfoCount, and merges those counts into a dated status
' INI file through WriteStatusFile. Deleting goes through GoDelete instead. Every failure is
' rethrown as an ApplicationException prefixed with the method name.
Imports ReadWriteSettingFiles.ReadWriteSettingFiles
Imports CommonVB
Imports System.Runtime.InteropServices
Imports System.Reflection

Public Class RestoreOrDelete
    Implements IDisposable

    ''' <summary>
    ''' Laid out to pass ByRef to RX77mailerRestore; with Declare Auto, each LPTStr string is
    ''' marshaled as a pointer to a platform-width character string. initialize sets every string to
    ''' "" so that none is Nothing, and sets every number and flag to zero or False.
    ''' </summary>
    Private Structure typOption
        <MarshalAs(UnmanagedType.LPTStr)> Public szTemporaryFolder As String
        <MarshalAs(UnmanagedType.LPTStr)> Public szMediabaseFolder As String
        <MarshalAs(UnmanagedType.LPTStr)> Public szTargetTempFile As String
        <MarshalAs(UnmanagedType.LPTStr)> Public szMessageCaption As String
        <MarshalAs(UnmanagedType.LPTStr)> Public szIncludeFiles As String
        <MarshalAs(UnmanagedType.LPTStr)> Public szExcludeFiles As String
        <MarshalAs(UnmanagedType.LPTStr)> Public szIncludeFolders As String
        <MarshalAs(UnmanagedType.LPTStr)> Public szExcludeFolders As String
        <MarshalAs(UnmanagedType.LPTStr)> Public szLogFolder As String
        Public nIncludeFileAttributes As Integer
        Public nExcludeFileAttributes As Integer
        Public nIncludeFolderAttributes As Integer
        Public nExcludeFolderAttributes As Integer
        Public nGeneration As Integer
        Public isShutdownBackup As Boolean

        Public Sub initialize()
            szTemporaryFolder = "" : szMediabaseFolder = "" : szTargetTempFile = ""
            szMessageCaption = "" : szIncludeFiles = "" : szExcludeFiles = ""
            szIncludeFolders = "" : szExcludeFolders = "" : szLogFolder = ""
            nIncludeFileAttributes = 0 : nExcludeFileAttributes = 0
            nIncludeFolderAttributes = 0 : nExcludeFolderAttributes = 0
            nGeneration = 0 : isShutdownBackup = False
        End Sub
    End Structure
    ''' <summary>
    ''' Callback shape for RX77mailerRestore: it gets the total size, the bytes transferred so far,
    ''' pointers to the source and destination names, and the lpData value given to the call.
    ''' </summary>
    Private Delegate Function CALLBACK_STATUS(ByVal TotalFileSize As Long, ByVal TotalBytesTransferred As Long, ByVal szSourceFile As IntPtr, ByVal szDestinationFile As IntPtr, ByVal lpData As Integer) As Integer

    Friend Event SendRST(ByRef isOK As Boolean)
    Friend Event SendRSE()
    Private _RstReady As Boolean = False
    Private _RstResult As Integer = -1
    Private _tSeparateSettings As New typSeparateSettings
    Private _emode As enmModeRestore = enmModeRestore.AirBack

    ''' <summary>
    ''' Write-only, so outside code can set the flag but cannot read it back through this class.
    ''' </summary>
    Public WriteOnly Property SetRstReady() As Boolean
        Set(ByVal value As Boolean)
            _RstReady = value
        End Set
    End Property

    Public WriteOnly Property SetRstResult() As Integer
        Set(ByVal value As Integer)
            _RstResult = value
        End Set
    End Property

    ''' <summary>
    ''' Declare Auto picks the ANSI or Unicode entry point for the platform, which matches the
    ''' LPTStr fields of typOption.
    ''' </summary>
    Private Declare Auto Function RX77mailerRestore Lib "RX77mailerDll.dll" (ByVal nMailerType As Integer, ByVal lpBackPath As String, ByVal dwRX77Flags As Integer, ByVal Key() As Byte, ByVal lpCA As CALLBACK_STATUS, ByVal lpData As Integer, ByVal isUpdate As Boolean, ByRef tOption As typOption, ByVal lpLstRestore As String) As Integer
    ''' <summary>
    ''' Used in GoDelete's failure logs; it returns the thread's last Win32 error code, not anything
    ''' taken from the caught .NET exception.
    ''' </summary>
    Private Declare Function GetLastError Lib "kernel32.dll" () As Integer


    Public Enum enmModeRestore
        AirBack
        AirBackRestore
    End Enum
    Public Enum enmActModeUI
        Restore
        Delete
    End Enum
    ''' <summary>
    ''' YES overwrites this file, ALL overwrites it and suppresses later prompts, NO skips it
    ''' (counted as a failure), and CANCEL stops the restore.
    ''' </summary>
    Private Enum enmDlgRet
        YES
        ALL
        NO
        CANCEL
    End Enum
    ''' <summary>
    ''' One element per Restore setting; keyLog is matched against field s(1) of each entry, and
    ''' OK/NG are persisted as "OK,NG" in the status file.
    ''' </summary>
    Private Structure typCount
        Public keyLog As String
        Public backupToPath As String
        Public OK As Integer
        Public NG As Integer
    End Structure

#Region "コンストラクタ・デストラクタ"
    'construct
    Public Sub New(ByVal eMode As enmModeRestore, ByVal tSettingRestore As typSeparateSettings, Optional ByVal aclog As AccessLog.AccessLog = Nothing)
        _emode = eMode
        ' GetInfoCount reads its tSetting list from this stored value.
        _tSeparateSettings = tSettingRestore.CloneCopy
        If aclog IsNot Nothing Then
            ' When an access log is given it replaces the shared modAirBack._AccessLog; otherwise
            ' the one already set there is used by all logging here.
            modAirBack._AccessLog = aclog
        End If
    End Sub

    ''' <summary>
    ''' Nothing is released here; the flag only makes repeated calls no-ops.
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            '(必要に応じて、ここにコードを記述してオブジェクトを解放)
            '(必要に応じて、ここにコードを記述して共有リソースを解放)
        End If
        Me.disposedValue = True
    End Sub
#Region " IDisposable Support "
    '(必要に応じて、Dispose する必要のあるアンマネージリソースがあり場合に、
    '       Finalize() をオーバーライドするコードを追加してください。)

    '(Visual Basic によって追加されたコード) 
    ' このコードは、破棄可能なパターンを正しく実装できるように、Visual Basic 
    ' によって追加されました。
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        'このコードを変更しないでください。クリーンアップ コードを上の 
        ' Dispose(ByVal disposing As Boolean) に記述します。
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
    Private disposedValue As Boolean = False        ' 重複する呼び出しを検出するには
#End Region
#End Region

#Region "リストア処理"
    ''' <summary>
    '''  リストア処理
    ''' </summary>
    ''' <param name="eActMode">実行モード</param>
    ''' <param name="lstActions">リストア対象リスト</param>
    ''' <param name="ParentForm">親フォームハンドル</param>
    ''' <param name="BackupToFolder">バックアップ元フォルダ</param>
    ''' <param name="tSet">設定パラメータ</param>
    ''' <param name="IsNotFreePath">フリーパス指定フラグ</param>
    ''' <returns>True/False</returns>
    ''' <remarks></remarks>
    Public Function DoAction( _
        ByVal eActMode As enmActModeUI, _
        ByVal lstActions As List(Of String), _
        ByVal ParentForm As Form, _
        ByVal BackupToFolder As String, _
        ByVal tSet As typSetting, _
        Optional ByVal IsNotFreePath As Boolean = True, _
        Optional ByVal IsDelReadOnly As Boolean = False, _
        Optional ByVal IsWithChangedSetting As Boolean = False, _
        Optional ByVal IsWithoutCommunication As Boolean = False, _
        Optional ByRef isCanceled As Boolean = False) As Boolean

        Try
            ' rst stays -1 only when no branch below assigns it; DoAction then returns True with
            ' no message and without removing the marker file.
            Dim rst As Long = -1
            Dim retNG As Long = 0
            Select Case eActMode
                ' The marker file exists for the whole restore; if GoRestore throws, the exception
                ' leaves before DelRestoreStatusFile, so the marker is left behind.
                Case enmActModeUI.Restore
                    '新規リストア処理
                    MakeRestoreStatusFile()
                    Select Case _emode
                        Case enmModeRestore.AirBack
                            rst = GoRestore(lstActions, ParentForm, tSet.PassPhrase, tSet.IsEncryption, tSet.IsCompress, BackupToFolder, IsNotFreePath, retNG)
                        Case enmModeRestore.AirBackRestore
                            ' An empty passphrase is passed here; GoRestore then fills the key
                            ' with GetCryptKey instead of decrypting tSet.PassPhrase.
                            rst = GoRestore(lstActions, ParentForm, "", tSet.IsEncryption, tSet.IsCompress, BackupToFolder, IsNotFreePath, retNG)
                        Case Else
                    End Select
                Case enmActModeUI.Delete
                    ' isCanceled is passed ByRef, so a cancel in GoDelete reaches DoAction's own
                    ' caller.
                    rst = GoDelete(lstActions, ParentForm, retNG, IsDelReadOnly, isCanceled)
            End Select
            If rst < 0 Then
                Return True
            End If
            ' This also runs after a cancel from the progress dialog or the overwrite prompt,
            ' because both paths return a count of zero or more.
            If eActMode = enmActModeUI.Restore Then
                '新規リストア処理
                DelRestoreStatusFile()
            End If

            Dim strMessageCaption As String = ""
            Select Case eActMode
                Case enmActModeUI.Restore
                    strMessageCaption = "リストア処理結果"
                Case enmActModeUI.Delete
                    strMessageCaption = "削除処理結果"
                Case Else
            End Select
            ' Example: rst 5 and retNG 1 give the title, a blank line, "    成功件数：5      " and "
            ' 失敗件数：1      ".
            strMessageCaption &= vbCrLf + vbCrLf + Space(4) & "成功件数：" & rst.ToString & Space(6)
            strMessageCaption &= vbCrLf & Space(4) & "失敗件数：" & retNG.ToString & Space(6)
            ' Only the message box is suppressed; the counting and the marker cleanup still
            ' happen.
            If IsWithChangedSetting = False Then
                MessageBox.Show(strMessageCaption, "FileBackup 確認", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            Return True
        Catch ex As Exception
            ' Only the message text is kept; the original exception is not attached as the
            ' InnerException.
            Throw New ApplicationException(MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Function
    '新規リストア処理
    Private Sub MakeRestoreStatusFile()
        Try
            Dim strStatuFolderPath As String
            ' The path is CommonApplicationData\RI\<executable name without extension>\STATUS;
            ' DelRestoreStatusFile rebuilds the same path.
            strStatuFolderPath = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "RI\" & System.IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath) & "\" & "STATUS")
            If IO.Directory.Exists(CommonFunc.AddFolderSlash(strStatuFolderPath)) = False Then
                IO.Directory.CreateDirectory(CommonFunc.AddFolderSlash(strStatuFolderPath))
            End If
            ' The name is a timestamp to the second, so two restores started within the same
            ' second share one file; append is False, so the second run overwrites it.
            Dim strStatuFilePath As String = IO.Path.Combine(strStatuFolderPath, Now.ToString("yyyyMMddHHmmss") & ".restore")
            'restore中statusフラグファイルを作成する
            Dim sw As New System.IO.StreamWriter(strStatuFilePath, False, System.Text.Encoding.UTF8)
            ' The content is a single space; DelRestoreStatusFile selects files by extension
            ' alone.
            sw.Write(" ")
            sw.Close()
            sw.Dispose()
        Catch ex As Exception
            Throw New ApplicationException(MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub
    '新規リストア処理
    Private Sub DelRestoreStatusFile()
        Try
            Dim strStatuFolderPath As String
            strStatuFolderPath = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "RI\" & System.IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath) & "\" & "STATUS")
            Dim objDir As New System.IO.DirectoryInfo(strStatuFolderPath)
            'restore中statusフラグファイルを削除する
            For Each objFile As System.IO.FileInfo In objDir.GetFiles()
                ' The name is lowercased first, so ".RESTORE" also matches.
                If System.IO.Path.GetExtension(objFile.Name.ToLower) = ".restore" Then
                    System.IO.File.Delete(objFile.FullName)
                End If
            Next objFile
        Catch ex As Exception
            Throw New ApplicationException(MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub

#Region "リストア処理（AirBackRestore用）"


    ''' <summary>
    '''  リストア処理
    ''' </summary>
    ''' <param name="lstRestore">リストア対象リスト</param>
    ''' <param name="ParentForm">親フォームハンドル</param>
    ''' <param name="FolderBackupTo">バックアップ元フォルダ</param>
    ''' <param name="retNG">[out]失敗数</param>
    ''' <returns>成功数</returns>
    ''' <remarks></remarks>
    Private Function GoRestore( _
        ByVal lstRestore As List(Of String), _
        ByVal ParentForm As Form, _
        ByVal PassPhrase As String, _
        ByVal IsEncryption As Boolean, _
        ByVal IsCompress As Boolean, _
        ByVal FolderBackupTo As String, _
        ByVal IsNotFreePath As Boolean, _
        ByRef retNG As Long) As Long

        Dim pd As ProgressDialog = Nothing
        Try
            Dim i As Integer
            Dim cntOK As Long = 0
            Dim cntNG As Long = 0
            ' A 16-byte buffer. In AirBack mode it is replaced by the array from
            ' DoDecryptPassphrase2; in AirBackRestore mode GetCryptKey receives its first element
            ' to fill.
            Dim KeyPass() As Byte = New Byte(15) {}
            Dim DlgRet As enmDlgRet
            Dim IsOverWrite As Boolean = False
            Dim IsOverWriteReadonly As Boolean = False
            ' strPrevFileName holds s(2) of the previous entry to detect group changes; strNameK
            ' and strNameF hold that entry's s(0) and s(1) for the group summary.
            Dim strPrevFileName As String = ""
            ' cntOKTotal collects the successes of all groups, because cntOK is reset at each
            ' group change.
            Dim cntOKTotal As Long = 0
            '新規リストア処理
            Dim strNameK As String = ""
            Dim strNameF As String = ""

            Select Case _emode
                Case enmModeRestore.AirBack
                    KeyPass = CommonFunc.DoDecryptPassphrase2(PassPhrase)
                Case enmModeRestore.AirBackRestore
                    'PassPhraseにバックアップ設定のPWを渡す
                    CommonFunc.GetCryptKey(CommonFunc.enmRX77KeyType.RX77KeyTypeJustPW, PassPhrase, KeyPass(0))
            End Select

            Dim tCounts() As typCount
            ' These counts are updated by CountUpRestore for each entry and persisted by
            ' WriteStatusFile on completion or a progress-dialog cancel.
            tCounts = GetInfoCount(FolderBackupTo)

            pd = New ProgressDialog
            pd.Title = "リストア進捗状況"
            pd.Minimum = 0
            pd.Maximum = lstRestore.Count
            pd.Value = 0
            pd.Show(ParentForm)
            pd.TopMost = True

            For i = 0 To lstRestore.Count - 1
                '新規リストア処理 ※■■
                Dim s() As String = lstRestore(i).Split("|".ToCharArray)
                ' Example: for entries A, A, B, when B arrives a summary with A's counts is
                ' logged, cntOK is added to the total, and both counters restart. cntNG restarts
                ' too, so the final retNG holds only the last group's failures.
                If strPrevFileName <> "" AndAlso strPrevFileName <> s(2) Then
                    '新規リストア処理
                    _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Summary, Now(), _
                        AccessLog.AccessLog.enmMessageLevel.Level0, _
                        "RestoreOrDelete", "GoRestore", 0, 0, 0, _
                        FolderBackupTo, EditSuccessString(cntOK, cntNG), " ", strNameK, strNameF)
                    cntOKTotal += cntOK
                    cntOK = 0 : cntNG = 0
                End If

                pd.CountUp()
                pd.Message = pd.Value.ToString & "/" & lstRestore.Count.ToString & " ファイル処理中..."
                ' The summary here uses the current entry's names, and the status file is still
                ' written. The return value is the current group's cntOK, not cntOKTotal.
                If pd.Canceled = True Then
                    _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Trace, Now(), _
                        AccessLog.AccessLog.enmMessageLevel.Level0, "RestoreOrDelete", "GoRestore", 3, 0, 0, _
                        FolderBackupTo, "リストアキャンセル", EditSuccessString(cntOK, cntNG))
                    _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Summary, Now(), _
                        AccessLog.AccessLog.enmMessageLevel.Level0, _
                        "RestoreOrDelete", "GoRestore", 0, 0, 0, _
                        FolderBackupTo, EditSuccessString(cntOK, cntNG), , s(0), s(1))
                    '新規リストア処理
                    WriteStatusFile(tCounts, FolderBackupTo)
                    retNG = cntNG
                    Return cntOK
                End If

                ' Bit 1 is encryption and bit 2 is compression, so with both set restoreFlags is 3.
                Dim restoreFlags As Integer = 0
                If IsEncryption = True Then
                    restoreFlags += 1
                End If
                If IsCompress = True Then
                    restoreFlags = restoreFlags Or 2
                End If

                Dim ctRestoreType As CommonFunc.enmRestoreType = CommonFunc.enmRestoreType.Other
                ctRestoreType = CheckFolderOrFile(s(3))
                Dim bRet As Boolean = True
                DlgRet = enmDlgRet.YES
                Dim isPathTooLong As Boolean = False
                ' A Folder entry only creates the directory, and bRet stays True, so it counts in
                ' cntOK but is skipped by CountUpRestore. An Other entry does nothing, yet it is
                ' logged and counted as a success and tallied in tCounts.
                Select Case ctRestoreType
                    Case CommonFunc.enmRestoreType.Folder
                        '新規リストア処理
                        '空フォルダを作成する
                        If System.IO.Directory.Exists(CommonFunc.AddFolderSlash(s(5))) = False Then
                            System.IO.Directory.CreateDirectory(CommonFunc.AddFolderSlash(s(5)))
                        End If
                    Case CommonFunc.enmRestoreType.File
                        isPathTooLong = False
                        ' 260 is the Windows MAX_PATH limit. Such an entry gets its own log
                        ' message, and isPathTooLong keeps the generic failure entry below from
                        ' also being written. It still counts as a failure.
                        If s(5).Length > 260 Then
                            bRet = False
                            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Summary, Now(), _
                                        AccessLog.AccessLog.enmMessageLevel.Level3, _
                                        "RestoreOrDelete", "GoRestore", 2, 0, 0, _
                                        FolderBackupTo, "リストア先パス名の長さが長すぎるためにリストアできません。", s(5), s(0), s(1))
                            isPathTooLong = True
                        Else
                            If System.IO.Directory.Exists(CommonFunc.AddFolderSlash(System.IO.Path.GetDirectoryName(s(5)))) = False Then
                                System.IO.Directory.CreateDirectory(CommonFunc.AddFolderSlash(System.IO.Path.GetDirectoryName(s(5))))
                            End If
                            If System.IO.File.Exists(s(5)) Then
                                ' IsOverWriteReadonly is never set back to False inside the loop.
                                ' After one read-only destination is seen, later YES or ALL
                                ' answers also reset any existing destination's attributes to
                                ' Normal, and the prompt is told the file is read-only.
                                If (System.IO.File.GetAttributes(s(5)) And System.IO.FileAttributes.ReadOnly) = System.IO.FileAttributes.ReadOnly Then
                                    IsOverWriteReadonly = True
                                End If
                            End If ''.net

                            ' After an ALL answer, ConfirmOverWrite leaves IsOverWrite True, so
                            ' later files are restored without a prompt; DlgRet keeps the YES it
                            ' was reset to for this entry.
                            If IsOverWrite = False Then
                                If System.IO.File.Exists(s(5)) Then
                                    ' pd is passed ByRef because ConfirmOverWrite closes it and
                                    ' assigns a new dialog, and the loop and the Finally block
                                    ' must use that new instance.
                                    DlgRet = ConfirmOverWrite(IsOverWrite, IsOverWriteReadonly, s(5), ParentForm, pd) '.net
                                End If
                            End If
                            Select Case DlgRet
                                Case enmDlgRet.YES, enmDlgRet.ALL
                                    If IsOverWriteReadonly = True Then
                                        If System.IO.File.Exists(s(5)) Then
                                            System.IO.File.SetAttributes(s(5), IO.FileAttributes.Normal)
                                        End If
                                    End If

                                Case enmDlgRet.NO
                                    bRet = False
                                ' CANCEL returns before the group summary, the status file and the
                                ' retNG assignment, so DoAction shows whatever retNG already held
                                ' (0 from DoAction).
                                Case enmDlgRet.CANCEL
                                    '新規リストア処理
                                    Return cntOK
                            End Select

                            If DlgRet = enmDlgRet.YES OrElse DlgRet = enmDlgRet.ALL Then
                                ' The same restoreFlags and KeyPass apply to every entry; the
                                ' Boolean result decides between the success and failure logs
                                ' below.
                                bRet = CommonFunc.RX77Restore(s(4), s(5), 0, 0, 0, 0, restoreFlags, KeyPass)
                            End If


                        End If
                    Case Else
                        Exit Select
                End Select
                ' Tallying happens before logging, keyed by s(1); a failed path-length check and a
                ' NO answer both count as NG here.
                CountUpRestore(ctRestoreType, s(1), bRet, tCounts)
                If bRet = True Then
                    _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Summary, Now(), _
                         AccessLog.AccessLog.enmMessageLevel.Level0, _
                         "RestoreOrDelete", "GoRestore", 1, 0, 0, _
                         FolderBackupTo, s(4), s(5), s(0), s(1))
                    cntOK += 1
                Else
                    If isPathTooLong = False Then
                        _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Summary, Now(), _
                            AccessLog.AccessLog.enmMessageLevel.Level3, _
                            "RestoreOrDelete", "GoRestore", 2, 0, 0, _
                            FolderBackupTo, s(4), s(5), s(0), s(1))
                    End If
                    cntNG += 1
                End If
                ' The parent form is repainted at i = 0, 10, 20, and so on.
                If i Mod 10 = 0 Then
                    ParentForm.Refresh()
                End If
                strNameK = s(0)
                strNameF = s(1)
                strPrevFileName = s(2)
            Next
            ' Summary of the last group. With an empty list it is logged with empty names and 0/0,
            ' and 0 is returned.
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Summary, Now(), _
                AccessLog.AccessLog.enmMessageLevel.Level0, _
                "RestoreOrDelete", "GoRestore", 0, 0, 0, _
                FolderBackupTo, EditSuccessString(cntOK, cntNG), " ", strNameK, strNameF)
            cntOKTotal += cntOK
            '新規リストア処理
            WriteStatusFile(tCounts, FolderBackupTo)
            retNG = cntNG
            Return cntOKTotal
        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        Finally
            ' pd may be the instance created by ConfirmOverWrite, not the one shown at the start.
            If pd IsNot Nothing Then
                pd.Close()
            End If

        End Try
    End Function

    Private Function GetInfoCount(ByVal backupPath As String) As typCount()
        Try

            Dim cntAction As Integer = 0
            ' Two passes: first count the Restore settings, then fill that many slots. With no
            ' Restore settings, tCounts(-1) is an empty array, so tallying and the status file
            ' write nothing.
            For i As Integer = 0 To _tSeparateSettings.tSetting.Count - 1
                If _tSeparateSettings.tSetting(i).DoAct = enmActMode.Restore Then
                    cntAction += 1
                End If
            Next
            Dim tCounts(cntAction - 1) As typCount
            cntAction = 0
            For i As Integer = 0 To _tSeparateSettings.tSetting.Count - 1
                If _tSeparateSettings.tSetting(i).DoAct = enmActMode.Restore Then
                    ' Every element gets the same backupPath, so WriteStatusFile, called with that
                    ' folder, keeps all of them.
                    tCounts(cntAction).backupToPath = backupPath
                    tCounts(cntAction).keyLog = _tSeparateSettings.tSetting(i).keyLog
                    tCounts(cntAction).OK = 0
                    tCounts(cntAction).NG = 0
                    cntAction += 1
                End If
            Next
            Return tCounts
        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Function
    Private Function EditSuccessString(ByVal cntOK As Long, ByVal cntNG As Long) As String
        ' Example: 3 and 1 give "成功数:3 失敗数:1".
        Return "成功数:" & cntOK.ToString & " 失敗数:" & cntNG.ToString
    End Function
    Private Sub CountUpRestore(ByVal eRestoreType As CommonFunc.enmRestoreType, ByVal keyLog As String, ByVal IsSuccess As Boolean, ByRef tRestoreCount() As typCount)
        Try
            ' Folders are not tallied; File and Other entries are.
            If eRestoreType = CommonFunc.enmRestoreType.Folder Then Return

            ' Only the first element with a matching keyLog is updated; an entry whose s(1)
            ' matches none still counts in GoRestore's cntOK/cntNG but nowhere in tCounts.
            For i As Integer = 0 To tRestoreCount.Length - 1
                If tRestoreCount(i).keyLog = keyLog Then
                    If IsSuccess Then
                        tRestoreCount(i).OK += 1
                    Else
                        tRestoreCount(i).NG += 1
                    End If
                    Return
                End If
            Next
        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub
    Private Sub WriteStatusFile(ByVal tRestoreCount() As typCount, ByVal FolderBackupTo As String)
        Try
            ' One status file per day in _LogPath, so restores on the same day accumulate in it.
            Dim iniFilePath As String = IO.Path.Combine(_LogPath, "rt_" & Now.ToString("yyyyMMdd") & ".status")
            For i As Integer = 0 To tRestoreCount.Length - 1
                If tRestoreCount(i).backupToPath.ToLower <> FolderBackupTo.ToLower Then
                    Continue For
                End If
                ' The earlier values are added into tRestoreCount(i) in place through the ByRef
                ' parameter before the write. Example: a stored "3,1" plus this run's 2 OK and 0
                ' NG is written as "5,1".
                If System.IO.File.Exists(iniFilePath) Then
                    AddIniFileValue(iniFilePath, FolderBackupTo, tRestoreCount(i).keyLog, tRestoreCount(i))
                End If
                WriteIniFileValue(iniFilePath, CommonFunc.ChangeWithoutEndOfYen(FolderBackupTo), tRestoreCount(i).keyLog, tRestoreCount(i))
            Next
        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub
    Private Sub AddIniFileValue(ByVal FileName As String, ByVal SectionName As String, ByVal KeyName As String, ByRef tCount As typCount)
        Dim ret As String = CommonFunc.ReadStringFromIni(FileName, SectionName, KeyName, "")
        ' A missing key reads as the "" default, and nothing is added.
        If ret = "" Then Return

        Dim s() As String = ret.Split(",")
        If s Is Nothing Then Return
        ' Values with fewer than two comma fields are ignored, and extra fields are not read. A
        ' non-numeric field makes CInt throw, which WriteStatusFile rewraps.
        If s.Length < 2 Then Return
        tCount.OK += CInt(s(0))
        tCount.NG += CInt(s(1))
    End Sub
    Private Sub WriteIniFileValue(ByVal FileName As String, ByVal SectionName As String, ByVal KeyName As String, ByVal tCount As typCount)
        Dim Value As String = tCount.OK.ToString & "," & tCount.NG.ToString
        CommonFunc.WriteToIni(FileName, SectionName, KeyName, Value)
    End Sub

    Private Function ConfirmOverWrite( _
        ByRef IsOverWrite As Boolean, _
        ByVal IsReadonly As Boolean, _
        ByVal FileName As String, _
        ByVal ParentForm As Form, _
        ByRef pd As ProgressDialog) As enmDlgRet
        Try
            Dim iMinimum As Integer
            Dim iMaximum As Integer
            Dim iValue As Integer

            ' The progress range and position are saved so that an equivalent dialog can be
            ' rebuilt after the prompt.
            If pd IsNot Nothing Then
                iMinimum = pd.Minimum
                iMaximum = pd.Maximum
                iValue = pd.Value
                pd.Close()
            End If

            Dim Ret As enmDlgRet
            Ret = enmDlgRet.YES

            ' The prompt is placed at the progress dialog's last location, which is still read
            ' after the dialog is closed.
            Dim dlg As New dlgOverWrite(IsReadonly, System.IO.Path.GetFileName(FileName), pd.Location)
            dlg.Location = pd.Location
            IsReadonly = False
            ' Cleared first, so only an OK result leaves the caller's flag True.
            IsOverWrite = False

            Dim r As Windows.Forms.DialogResult = dlg.ShowDialog

            ' Yes maps to YES, OK to ALL, No to NO and Cancel to CANCEL; any other result keeps
            ' the default YES.
            Select Case r
                Case Windows.Forms.DialogResult.Yes
                    Ret = enmDlgRet.YES
                Case Windows.Forms.DialogResult.OK
                    IsOverWrite = True
                    Ret = enmDlgRet.ALL
                Case Windows.Forms.DialogResult.No
                    Ret = enmDlgRet.NO
                Case Windows.Forms.DialogResult.Cancel
                    Ret = enmDlgRet.CANCEL
            End Select

            dlg.Dispose()

            ' The new dialog is assigned to the ByRef pd, so the caller carries on with it; the
            ' old dialog's Canceled state does not carry over.
            pd = New ProgressDialog
            pd.Title = "リストア進捗状況"
            pd.Minimum = iMinimum
            pd.Maximum = iMaximum
            pd.Value = iValue
            pd.Show(ParentForm)
            pd.TopMost = True

            Return Ret

        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Function

#End Region


#End Region

#Region "削除処理"
    ''' <summary>
    ''' 削除処理
    ''' </summary>
    ''' <param name="lstDelete">削除対象リスト</param>
    ''' <param name="ParentForm">親フォームハンドル</param>
    ''' <param name="retNG">[out]失敗数</param>
    ''' <returns>成功数</returns>
    ''' <remarks></remarks>
    Private Function GoDelete(ByVal lstDelete As List(Of String), ByVal ParentForm As Form, _
            ByRef retNG As Long, Optional ByVal isDelReadOnly As Boolean = False, Optional ByRef isCanceled As Boolean = False) As Long
        ' The dialog is created before the Try block, so the Finally block always has an instance
        ' to close.
        Dim pd As New ProgressDialog
        Try
            Dim i As Integer
            Dim cntOK As Long = 0
            Dim cntNG As Long = 0
            pd.Title = "削除進捗状況"
            pd.Minimum = 0
            pd.Maximum = lstDelete.Count
            pd.Value = 0
            pd.Show(ParentForm)
            pd.TopMost = True


            For i = 0 To lstDelete.Count - 1
                ' Canceled is checked before and after updating the dialog; either check stops the
                ' loop and reports the counts so far.
                If pd.Canceled = True Then
                    isCanceled = True
                    '※削除中断時に処理をそれ以降続けないよう修正
                    retNG = cntNG
                    Return cntOK
                End If
                ' Value is the 0-based index, so the last entry shows n-1/n.
                pd.Value = i  ''.net
                pd.Message = i.ToString & "/" & lstDelete.Count.ToString & " 削除処理中..."
                If pd.Canceled = True Then
                    isCanceled = True
                    retNG = cntNG
                    Return cntOK
                End If

                ' s(1) is the SyncObjectKind (File = 1, Folder = 0) and s(2) is the path. A
                ' non-numeric s(1) makes CInt throw and aborts the whole delete. Any other number
                ' is counted as neither success nor failure.
                Dim s() As String = Split(lstDelete(i), "|")
                ' A path that is neither an existing file nor an existing folder counts as a
                ' failure and is not logged; And evaluates both checks.
                If System.IO.File.Exists(s(2)) = False And System.IO.Directory.Exists(CommonFunc.AddFolderSlash(s(2))) = False Then  '.net
                    cntNG += 1
                    Continue For
                End If

                Select Case CInt(s(1))
                    Case SyncObjectKind.File
                        Try
                            'ファイル
                            If isDelReadOnly = True Then
                                ' Setting Normal replaces all attributes, not just ReadOnly.
                                System.IO.File.SetAttributes(s(2), IO.FileAttributes.Normal)
                            End If
                            System.IO.File.Delete(s(2))
                            cntOK += 1
                        Catch ex As Exception
                            ' The log records GetLastError and the path; the exception message
                            ' itself is not logged.
                            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Trace, Now(), _
                                AccessLog.AccessLog.enmMessageLevel.Level1, _
                                "RestoreOrDelete", "GoDelete(File)", 0, 0, _
                                GetLastError, s(2), "", " ", "", "")
                            cntNG += 1
                        End Try
                    Case SyncObjectKind.Folder
                        Try
                            If isDelReadOnly = True Then
                                'リードオンリー属性解除
                                Dim dirinfo As New System.IO.DirectoryInfo(CommonFunc.AddFolderSlash(s(2)))
                                ' The Boolean result is not checked; if clearing fails,
                                ' Directory.Delete may then throw and the entry counts as a
                                ' failure.
                                RemoveReadonlyAttribute(dirinfo)
                            End If

                            ' The True argument deletes the folder together with all of its
                            ' contents.
                            System.IO.Directory.Delete(CommonFunc.AddFolderSlash(s(2)), True)
                            cntOK += 1
                        Catch ex As Exception
                            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Trace, Now(), _
                                AccessLog.AccessLog.enmMessageLevel.Level1, _
                                "RestoreOrDelete", "GoDelete(Folder)", 0, 0, _
                                GetLastError, s(2), "", " ", "", "")
                            cntNG += 1
                        End Try
                End Select

            Next
            retNG = cntNG
            Return cntOK
        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        Finally
            If pd IsNot Nothing Then
                pd.Close()
            End If
        End Try
    End Function

    Private Function RemoveReadonlyAttribute(ByVal dirInfo As System.IO.DirectoryInfo) As Boolean
        Try
            'dirInfoのフォルダとファイルのReadOnly属性を削除する
            If (dirInfo.Attributes And IO.FileAttributes.ReadOnly) = IO.FileAttributes.ReadOnly Then
                ' Normal replaces every attribute, so hidden or system flags are dropped along
                ' with ReadOnly.
                dirInfo.Attributes = IO.FileAttributes.Normal
            End If
            For Each fInfo As System.IO.FileInfo In dirInfo.GetFiles()
                If (fInfo.Attributes And IO.FileAttributes.ReadOnly) = IO.FileAttributes.ReadOnly Then
                    fInfo.Attributes = IO.FileAttributes.Normal
                End If
            Next fInfo

            'サブディレクトリも再帰的に処理する
            For Each dInfo As System.IO.DirectoryInfo In dirInfo.GetDirectories()
                ' A trailing backslash is appended to each subfolder path before recursing.
                RemoveReadonlyAttribute(New System.IO.DirectoryInfo(dInfo.FullName & "\"))
            Next dInfo

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
#End Region

#Region "内部サブルーチン"
    Private Function CheckFolderOrFile(ByVal StrSplit As String) As CommonFunc.enmRestoreType
        Dim ctRestoreType As CommonFunc.enmRestoreType
        ' Enum ToString gives the member name, so only exact, case-sensitive "Folder" or "File"
        ' match; "folder" returns Other.
        Select Case StrSplit
            Case CommonFunc.enmRestoreType.Folder.ToString
                ctRestoreType = CommonFunc.enmRestoreType.Folder
            Case CommonFunc.enmRestoreType.File.ToString
                ctRestoreType = CommonFunc.enmRestoreType.File
            Case Else
                ctRestoreType = CommonFunc.enmRestoreType.Other
        End Select
        Return ctRestoreType
    End Function
#End Region

End Class

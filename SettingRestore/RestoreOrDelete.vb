' Restores or deletes the files and folders listed in the caller's list, shows progress and a
' result dialog, writes access-log entries, and keeps per-setting restore counts in a daily status
' file. DoAction is the single entry point: it resets the shared cancel state and sends the list
' either to GoRestore or to GoDelete. For a restore it brackets the work with a .restore marker
' file under the common application data folder. GoRestore turns each pipe-separated entry into a
' native restore or folder creation, asks about overwrites through ConfirmOverWrite, and tallies
' results both in the caller's counters and in a typCount array that WriteStatusFile merges into
' an INI-style file. The progress dialog in _pd is shared by DoAction, GoRestore, GoDelete,
' ConfirmOverWrite and the native progress callback, and ConfirmOverWrite may replace it partway
' through a run.
Imports System.Runtime.InteropServices
Imports ReadWriteXML.ReadWriteConfigXML
Imports CommonVB.CommonFunc
Imports AccessLog
Imports AccessLog.AccessLog

''' <summary>
''' Holds one restore mode and one settings object for its lifetime, and DoAction can be called once
''' per operation because it resets the log path, the progress dialog and the cancel flag on entry.
''' </summary>
Public Class RestoreOrDelete
    Implements IDisposable

#Region "Definition of Structure & Enum"
    Private Delegate Function CALLBACK_STATUS(ByVal TotalFileSize As Long, ByVal TotalBytesTransferred As Long, ByVal szSourceFile As IntPtr, ByVal szDestinationFile As IntPtr, ByVal lpData As Int32) As Int32

    Private Structure typOption
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPTStr)> Public szTemporaryFolder As String
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPTStr)> Public szMediabaseFolder As String
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPTStr)> Public szTargetTempFile As String
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPTStr)> Public szMessageCaption As String
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPTStr)> Public szIncludeFiles As String
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPTStr)> Public szExcludeFiles As String
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPTStr)> Public szIncludeFolders As String
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPTStr)> Public szExcludeFolders As String
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPTStr)> Public szLogFolder As String
        Public nIncludeFileAttributes As Int32
        Public nExcludeFileAttributes As Int32
        Public nIncludeFolderAttributes As Int32
        Public nExcludeFolderAttributes As Int32
        Public nGeneration As Int32
        Public isShutdownBackup As Boolean
        Public Sub initialize()
            szTemporaryFolder = ""
            szMediabaseFolder = ""
            szTargetTempFile = ""
            szMessageCaption = ""
            szIncludeFiles = ""
            szExcludeFiles = ""
            szIncludeFolders = ""
            szExcludeFolders = ""
            szLogFolder = ""
            nIncludeFileAttributes = 0
            nExcludeFileAttributes = 0
            nIncludeFolderAttributes = 0
            nExcludeFolderAttributes = 0
            nGeneration = 0
            isShutdownBackup = False
        End Sub
    End Structure

    ''' <summary>
    ''' Outcome of the overwrite prompt. YES and NO apply to one file; ALL and ALLNO also set
    ''' GoRestore's isOverWrite or isAllNo flags so later existing files skip the prompt; CANCEL
    ''' ends the restore at once.
    ''' </summary>
    Private Enum enmDlgRet
        YES
        ALL
        NO
        ALLNO
        CANCEL
    End Enum

#End Region

#Region "Disposable"

    Private disposedValue As Boolean = False        ' 重複する呼び出しを検出するには

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' The disposing branch is empty, so Dispose releases nothing and only records that it ran.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' このコードは、破棄可能なパターンを正しく実装できるように Visual Basic によって追加されました。
    Public Sub Dispose() Implements IDisposable.Dispose
        ' このコードを変更しないでください。クリーンアップ コードを上の Dispose( ByVal disposing As Boolean) に記述してください。
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region

#Region "Definition of Variable & Property Of clsRestoreAndDelete"
    ''' <summary>
    ''' GetInfoCount reads the tSetting list of this object to build one counter per active setting.
    ''' The constructor replaces it with what CloneCopy returns for the caller's settings.
    ''' </summary>
    Private _tSeparateSettings As clsSeparateSettings = New clsSeparateSettings                '!<===リストア設定用メンバー   
    ''' <summary>
    ''' Selects how GoRestore derives the 16-byte key and which passphrase DoAction passes in.
    ''' </summary>
    Private _emode As enmModeRestore = enmModeRestore.AirBack
    ''' <summary>
    ''' Folder that receives the daily rt_ status file; set at the start of every DoAction.
    ''' </summary>
    Private _logPath As String = ""
    ''' <summary>
    ''' Current progress dialog. ProgressRoutine and the cancel checks read its Canceled flag, and
    ''' ConfirmOverWrite swaps in a new instance through a ByRef argument, so code must always
    ''' re-read this field rather than keep a copy.
    ''' </summary>
    Private _pd As ProgressDialog = Nothing
    ''' <summary>
    ''' Set only when the user picks Cancel in the overwrite prompt, because that path returns
    ''' without the progress dialog itself being canceled.
    ''' </summary>
    Private _isCanceledByUser As Boolean = False

    Public Enum enmActModeUI
        Restore
        Delete
    End Enum

    ''' <summary>
    ''' Per-setting restore tally: keyLog is the key that list entries carry in their second field,
    ''' backupToPath is the backup folder used as the INI section, and OK/NG count restored and
    ''' not-restored items.
    ''' </summary>
    Private Structure typCount
        Dim keyLog As String
        Dim backupToPath As String
        Dim OK As Long
        Dim NG As Long
    End Structure

#End Region

    ''' <summary>
    ''' When no log object is passed, _AccessLog keeps whatever it already holds.
    ''' </summary>
    Public Sub New(ByVal eMode As enmModeRestore, ByVal tSettingRestore As clsSeparateSettings, Optional aclog As AccessLog.AccessLog = Nothing)
        _emode = eMode
        _tSeparateSettings = tSettingRestore.CloneCopy
        If aclog IsNot Nothing Then
            _AccessLog = aclog
        End If
    End Sub

    '''<summary>リストア(DoAction)</summary>
    '''<param name="pathLog"></param>
    '''<param name="tSet">リストア設定の復号化キーを取得するための構造体(Of in enmActModeUI.Resotre mode)</param>
    '''<param name="eActMode">リストア or 削除指示区分</param>
    '''<param name="lstActions">リストア対象のファイル一覧(Of in)</param>
    '''<param name="ParentForm">親Form(Of in)</param>
    '''<param name="BackupToFolder">リストア or 削除元ディレクトリ(Of in)</param>
    '''<param name="cntF">リストアor削除対象　ファイル数(Of in)</param>
    '''<param name="cntD">リストアor削除対象　フォルダ数(Of in)</param>
    '''<param name="IsNotFreePath">フリーパスか否か(Of in)</param>
    '''<param name="isDelReadOnly">読み取り専用ファイルを削除するかどうか(Of in)</param>
    '''<param name="isCanceled">ユーザー操作によるキャンセルの有無(Of Out)</param>
    '''<param name="IsWithChangedSetting">自動運転設定を行ったユーザーのファイルのみ復元するか否か(Of In)</param>
    '''<returns></returns>
    '''<remarks></remarks>
    Public Function DoAction(ByVal pathLog As String _
                             , ByVal isDomain As Boolean _
                             , ByVal isDispEasyResult As Boolean _
                             , ByVal eActMode As enmActModeUI _
                             , ByVal lstActions As List(Of String) _
                             , ByVal ParentForm As Form _
                             , ByVal BackupToFolder As String _
                             , ByVal tSet As clsSetting _
                             , ByVal cntF As Long _
                             , ByVal cntD As Long _
                             , Optional ByVal IsNotFreePath As Boolean = True _
                             , Optional ByVal IsDelReadOnly As Boolean = False _
                             , Optional ByVal IsWithChangedSetting As Boolean = False _
                             , Optional ByVal IsWithoutCommunication As Boolean = False _
                             , Optional ByRef isCanceled As Boolean = False) As Boolean
        ' Counters start at zero for each call and are passed ByRef so GoRestore or GoDelete fill
        ' them for the result dialog.
        Try
            Me._logPath = pathLog
            _pd = Nothing
            _isCanceledByUser = False

            Dim cntOkF As Long = 0
            Dim cntNgF As Long = 0
            Dim cntOkD As Long = 0
            Dim cntNgD As Long = 0

            ' A restore first drops a marker file so other code can see that a restore is in
            ' progress; a delete needs no marker.
            Select Case eActMode
                Case enmActModeUI.Restore
                    MakeRestoreStatusFile()
                    ' Only the source of the passphrase differs between the modes; encryption and
                    ' compression flags always come from tSet. Any other mode value runs no
                    ' restore and shows a result dialog with zero successes.
                    Select Case Me._emode
                        Case enmModeRestore.AirBack
                            GoRestore(isDomain, lstActions, ParentForm, tSet.PassPhrase, tSet.IsEncryption, tSet.IsCompress, BackupToFolder, IsNotFreePath, cntOkF, cntNgF, cntOkD, cntNgD)
                        Case enmModeRestore.AirBackRestore
                            GoRestore(isDomain, lstActions, ParentForm, _inputPassPhrase, tSet.IsEncryption, tSet.IsCompress, BackupToFolder, IsNotFreePath, cntOkF, cntNgF, cntOkD, cntNgD)
                    End Select

                Case enmActModeUI.Delete
                    GoDelete(lstActions, ParentForm, cntOkF, cntNgF, cntOkD, cntNgD, IsDelReadOnly)

            End Select
            ' A cancel can come from the overwrite prompt (the flag) or from the progress dialog,
            ' which may be the replacement created by ConfirmOverWrite, so both are checked.
            isCanceled = _isCanceledByUser OrElse (_pd IsNot Nothing AndAlso _pd.Canceled)

            ' Runs only when GoRestore returns normally; an exception skips it and leaves the
            ' marker file in place.
            If eActMode = enmActModeUI.Restore Then
                DelRestoreStatusFile()
            End If

            ' The short message box is used only for deletes with isDispEasyResult; restores
            ' always get the full dialog with the totals cntF/cntD next to the OK/NG counts.
            If (eActMode = enmActModeUI.Delete) And isDispEasyResult Then
                MessageBox.Show("削除しました。", TITLE_INFO, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim frmResult = New dlgResult(eActMode, cntF, cntOkF, cntNgF, cntD, cntOkD, cntNgD)
                frmResult.ShowDialog(ParentForm)
            End If

            Return True

        Catch ex As System.Exception
            ' Every method in this class wraps failures the same way, appending its own name, so a
            ' nested failure carries the whole chain of method names in its message.
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Function

    ''' <summary>
    ''' Called by the native restore during a copy. Returning 1 asks it to stop and 0 to continue,
    ''' per the delegate's documented contract; the only input used is the Cancel state of the
    ''' current dialog.
    ''' </summary>
    Private Function ProgressRoutine(ByVal totalFileSize As Long, ByVal totalBytesTransferred As Long, ByVal streamSize As Long, ByVal streamBytesTransferred As Long, _
                                     ByVal streamNumber As Int32, ByVal callBackReason As Int32, ByVal sourceHandle As IntPtr, ByVal destinationHandle As IntPtr, ByVal lpData As Int32) As Int32
        If _pd.Canceled Then
            Return 1
        End If

        Return 0

    End Function

#Region "Restoration"

    Private Sub MakeRestoreStatusFile()
        Try
            ' Marker folder is CommonApplicationData\RI\<executable name without
            ' extension>\STATUS, so each executable has its own marker folder.
            Dim path As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "RI\" & IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath) & "\STATUS")

            If IO.Directory.Exists(AddFolderSlash(path)) = False Then
                IO.Directory.CreateDirectory(AddFolderSlash(path))
            End If

            ' The 14-digit timestamp name keeps markers from successive restores distinct; the
            ' single space only gives the file some content.
            Dim FileName As String = IO.Path.Combine(path, Now.ToString("yyyyMMddHHmmss") & ".restore")
            Dim wri As New IO.StreamWriter(FileName, False, System.Text.Encoding.UTF8)

            wri.Write(" ")

            wri.Flush()
            wri.Close()
            wri.Dispose()
        Catch ex As System.Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Private Sub DelRestoreStatusFile()
        Try
            ' Must build the same path as MakeRestoreStatusFile. GetFiles throws if the folder is
            ' missing, which surfaces as an ApplicationException.
            Dim path As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "RI\" & IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath) & "\STATUS")
            Dim di As New IO.DirectoryInfo(AddFolderSlash(path))
            Dim fis() As IO.FileInfo = di.GetFiles()
            Dim fi As IO.FileInfo

            ' Removes every .restore marker in the folder, compared in lower case, not only the
            ' one this run created.
            For Each fi In fis
                If System.IO.Path.GetExtension(fi.Name.ToLower) = ".restore" Then
                    System.IO.File.Delete(fi.FullName)
                End If

            Next
        Catch ex As System.Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Walks lstRestore in order, one entry per item, and returns True for completion, for a
    ''' progress-dialog cancel and for a Cancel in the overwrite prompt alike; DoAction reads the
    ''' cancel state separately. The progress dialog is always closed in Finally.
    ''' </summary>
    Private Function GoRestore(ByVal isDomain As Boolean _
                               , ByVal lstRestore As List(Of String) _
                               , ByVal ParentForm As Form _
                               , ByVal PassPhrase As String _
                               , ByVal isEncryption As Boolean _
                               , ByVal isCompress As Boolean _
                               , ByVal FolderBackupTo As String _
                               , ByVal isNotFreePath As Boolean _
                               , ByRef cntOkF As Long _
                               , ByRef cntNgF As Long _
                               , ByRef cntOkD As Long _
                               , ByRef cntNgD As Long) As Boolean
        Try
            Dim isAllNo As Boolean = False
            Dim isOverWrite As Boolean = False
            Dim readOnlyFile As Boolean = False
            Dim hiddenFile As Boolean = False
            Dim systemFile As Boolean = False
            ' The delegate is held in a local so it stays referenced for as long as the native
            ' restore may call it back.
            Dim callback As Rx77ProgressRoutine = AddressOf ProgressRoutine
            Dim preGroup As String = ""
            Dim i As Integer = 0
            ' AirBack replaces the 16-byte array with the decrypted passphrase key; AirBackRestore
            ' passes key(0) by reference, so the array allocated here is the buffer in that mode.
            Dim key(15) As Byte
            Select Case _emode
                Case enmModeRestore.AirBack
                    key = DoDecryptPassphrase2(PassPhrase)
                Case enmModeRestore.AirBackRestore
                    GetCryptKey(enmRX77KeyType.FixedKey, PassPhrase, key(0))
            End Select
            ' Built once with FolderBackupTo as every counter's backupToPath, so WriteStatusFile
            ' called with the same folder writes all of them.
            Dim arr = GetInfoCount(FolderBackupTo)

            Dim preKey As String = ""
            Dim preLogKey As String = ""

            _pd = New ProgressDialog
            _pd.Title = "リストア進捗状況"
            _pd.Minimum = 0
            ' Maximum equals the entry count, and CountUp runs once per finished entry, so the bar
            ' reaches the end only when every entry was handled.
            _pd.Maximum = lstRestore.Count
            _pd.Value = 0
            _pd.Show(ParentForm)
            _pd.TopMost = True
            _pd.Message = "リストア中です"

            Do
                ' Loop exit after the last entry logs a summary for the last key. An empty list
                ' still writes this entry with blank keys. The Exit Do taken on cancel below does
                ' not pass here.
                If Not (i < lstRestore.Count) Then
                    '!!! 最後のキーのログを出力
                    _AccessLog.WriteLog(enmLogKind.AllUser, Now, enmMessageLevel.Infomation, "RestoreOrDelete", "GoRestore", 0, 0, 0, FolderBackupTo, EditSuccessString(cntOkF, cntNgF, cntOkD, cntNgD), " ", preKey, preLogKey)
                    Exit Do
                End If

                Dim sp() As String
                ' Fields used: 0 key and 1 log key (for logging and CountUpRestore), 2 group, 3
                ' file/folder code, 4 source in the backup, 5 destination. On a system whose
                ' separator is "/", a destination such as C:\x\y.txt becomes /x/y.txt.
                sp = lstRestore(i).Split("|"c)
                ' Linux では元の場所「C:\x」(SettingRestore.ToDrivePath) は実際のフォルダ「/x」
                If IO.Path.DirectorySeparatorChar = "/"c AndAlso sp(5).StartsWith("C:\") Then sp(5) = sp(5).Substring(2).Replace("\", "/")

                ' A summary is logged each time the group field changes, tagged with the previous
                ' entry's keys. The counts are running totals for the whole list, not per group.
                If preGroup <> "" Then
                    If preGroup <> sp(2) Then
                        '!!! キーが変わった場合にログを出力
                        _AccessLog.WriteLog(enmLogKind.AllUser, Now, enmMessageLevel.Infomation, "RestoreOrDelete", "GoRestore", 0, 0, 0, FolderBackupTo, EditSuccessString(cntOkF, cntNgF, cntOkD, cntNgD), "", preKey, preLogKey)
                    End If
                End If

                ' Catches a cancel that is flagged before an entry starts. It logs a close entry
                ' and a summary for the current entry's keys, then saves the partial per-setting
                ' counts before returning.
                If _pd.Canceled Then
                    _AccessLog.WriteLog(enmLogKind.Close, Now, enmMessageLevel.Infomation, "RestoreOrDelete", "GoRestore", 3, 0, 0, FolderBackupTo, "リストアキャンセル", EditSuccessString(cntOkF, cntNgF, cntOkD, cntNgD), "", "")
                    _AccessLog.WriteLog(enmLogKind.AllUser, Now, enmMessageLevel.Infomation, "RestoreOrDelete", "GoRestore", 0, 0, 0, FolderBackupTo, EditSuccessString(cntOkF, cntNgF, cntOkD, cntNgD), "", sp(0), sp(1))
                    WriteStatusFile(arr, FolderBackupTo)
                    Return True
                End If

                ' Bit flags for the native restore: 1 for encryption and 2 for compression, so an
                ' encrypted and compressed backup gives 3.
                Dim recoveryOpt As Integer = 0
                If isEncryption Then
                    recoveryOpt = 1
                End If

                If isCompress Then
                    recoveryOpt = recoveryOpt Or 2
                End If

                ' An entry whose code is neither FOLDER nor FILE matches no branch below and
                ' reaches CountUpRestore with isRestoreExecute still True.
                Dim tRest As enmRestoreType = CheckFolderOrFile(sp(3))
                Dim isRestoreExecute As Boolean = True
                Dim dlgRet As enmDlgRet = enmDlgRet.YES
                Dim existFile As Boolean = False
                Select Case tRest
                    Case enmRestoreType.Folder
                        ' An existing folder still counts as restored. Its DACL is copied from the
                        ' backup only when isDomain is set; otherwise isRestoreExecute stays True
                        ' and no native call is made.
                        If IO.Directory.Exists(AddFolderSlash(sp(5))) Then
                            If isDomain Then isRestoreExecute = RX77CopyDACL(sp(4), sp(5))
                            If isRestoreExecute Then
                                _AccessLog.WriteLog(enmLogKind.AllUser, Now, enmMessageLevel.Infomation, "RestoreOrDelete", "GoRestore", 1, 0, 0, FolderBackupTo, sp(4), sp(5), sp(0), sp(1))
                                cntOkD += 1
                            Else
                                _AccessLog.WriteLog(enmLogKind.AllUser, Now, enmMessageLevel.Error, "RestoreOrDelete", "GoRestore", 2, 0, GetLastError(), FolderBackupTo, sp(4), sp(5), sp(0), sp(1))
                                cntNgD += 1
                            End If
                        Else
                            ' Creation failure is caught here so one bad folder is counted as NG
                            ' and the loop goes on.
                            Try
                                IO.Directory.CreateDirectory(AddFolderSlash(sp(5)))
                                If isDomain Then isRestoreExecute = RX77CopyDACL(sp(4), sp(5))
                                If isRestoreExecute Then
                                    _AccessLog.WriteLog(enmLogKind.AllUser, Now, enmMessageLevel.Infomation, "RestoreOrDelete", "GoRestore", 1, 0, 0, FolderBackupTo, sp(4), sp(5), sp(0), sp(1))
                                    cntOkD += 1
                                Else
                                    _AccessLog.WriteLog(enmLogKind.AllUser, Now, enmMessageLevel.Error, "RestoreOrDelete", "GoRestore", 2, 0, GetLastError(), FolderBackupTo, sp(4), sp(5), sp(0), sp(1))
                                    cntNgD += 1
                                End If
                            Catch exD As Exception
                                _AccessLog.WriteLog(enmLogKind.AllUser, Now, enmMessageLevel.Error, "RestoreOrDelete", "GoRestore", 2, 0, GetLastError(), FolderBackupTo, sp(4), sp(5), sp(0), sp(1))
                                cntNgD += 1
                                isRestoreExecute = False
                            End Try
                        End If

                    Case enmRestoreType.File
                        ' Destinations of 261 or more characters are refused before any directory
                        ' is created; Exit Select leaves the type Select, so the entry still
                        ' reaches CountUpRestore as a failure.
                        If sp(5).Length > 260 Then
                            isRestoreExecute = False
                            _AccessLog.WriteLog(enmLogKind.AllUser, Now, enmMessageLevel.Error, "RestoreOrDelete", "GoRestore", 2, 0, 0, FolderBackupTo, "リストア先パス名の長さが長すぎるためにリストアできません。", sp(5), sp(0), sp(1))
                            cntNgF += 1
                            Exit Select
                        ElseIf IO.Directory.Exists(AddFolderSlash(IO.Path.GetDirectoryName(sp(5)))) = False Then
                            IO.Directory.CreateDirectory(AddFolderSlash(IO.Path.GetDirectoryName(sp(5))))
                        End If

                        ' Attribute flags are reset for every file so a read-only flag from an
                        ' earlier file cannot carry over.
                        existFile = IO.File.Exists(sp(5))
                        '!!! Attribute用変数初期化
                        readOnlyFile = False
                        hiddenFile = False
                        systemFile = False
                        If existFile Then
                            '!!! 既存で同一ファイル名のファイルが存在した場合
                            '!!! 読み取り専用属性があった場合には、それぞれの変数へフラグを設定
                            If (IO.File.GetAttributes(sp(5)) And IO.FileAttributes.ReadOnly) = IO.FileAttributes.ReadOnly Then
                                readOnlyFile = True
                            End If
                            If (IO.File.GetAttributes(sp(5)) And IO.FileAttributes.Hidden) = IO.FileAttributes.Hidden Then
                                hiddenFile = True
                            End If
                            If (IO.File.GetAttributes(sp(5)) And IO.FileAttributes.System) = IO.FileAttributes.System Then
                                systemFile = True
                            End If
                        End If

                        ' The prompt is shown only for an existing file while neither "all" choice
                        ' has been made; otherwise dlgRet stays YES.
                        If (Not isOverWrite And Not isAllNo) AndAlso existFile Then
                            dlgRet = ConfirmOverWrite(isOverWrite, isAllNo, readOnlyFile, sp(5), ParentForm, _pd)
                        End If

                        ' After "No to all", later existing files skip the prompt with dlgRet YES
                        ' and are caught by the isAllNo test below. After "Yes to all", they fall
                        ' through to the restore.
                        Select Case dlgRet
                            Case enmDlgRet.YES, enmDlgRet.ALL
                                If _pd.Canceled Then
                                    Exit Select
                                End If

                                ' Files that do not exist yet are always restored, even after "No
                                ' to all".
                                If existFile And isAllNo Then
                                    isRestoreExecute = False
                                Else

                                    '!!! Attribute用変数が存在した時に、リストア先のファイルを書き込み可能にする
                                    If IO.File.Exists(sp(5)) Then
                                        ' Resetting to Normal makes an existing read-only, hidden
                                        ' or system file writable for the native restore. The old
                                        ' attributes are not put back here.
                                        If readOnlyFile Or hiddenFile Or systemFile Then
                                            IO.File.SetAttributes(sp(5), IO.FileAttributes.Normal)
                                        End If
                                    End If
                                    ' The DACL is copied only after a successful restore. A
                                    ' failure of either call is logged with the Win32 error saved
                                    ' by that P/Invoke and counted as NG.
                                    isRestoreExecute = RX77Restore(sp(4), sp(5), callback, 0, 0, 0, recoveryOpt, key)
                                    If isDomain = True And isRestoreExecute Then
                                        isRestoreExecute = RX77CopyDACL(sp(4), sp(5))
                                    End If

                                    If isRestoreExecute Then
                                        _AccessLog.WriteLog(enmLogKind.AllUser, Now, enmMessageLevel.Infomation, "RestoreOrDelete", "GoRestore", 1, 0, 0, FolderBackupTo, sp(4), sp(5), sp(0), sp(1))
                                        cntOkF += 1
                                    Else
                                        _AccessLog.WriteLog(enmLogKind.AllUser, Now, enmMessageLevel.Error, "RestoreOrDelete", "GoRestore", 2, 0, GetLastError(), FolderBackupTo, sp(4), sp(5), sp(0), sp(1))
                                        cntNgF += 1
                                    End If

                                    If _pd.Canceled Then
                                        Exit Select
                                    End If

                                End If

                            ' Declined files are not counted in cntNgF, but isRestoreExecute False
                            ' makes CountUpRestore add them to the setting's NG count.
                            Case enmDlgRet.NO, enmDlgRet.ALLNO
                                isRestoreExecute = False
                            ' Returns before WriteStatusFile, so per-setting counts for this run
                            ' are not written to the status file.
                            Case enmDlgRet.CANCEL
                                _isCanceledByUser = True
                                Return True
                        End Select
                End Select
                ' Every entry that gets past the checks above, restored or not, adds one to the OK
                ' or NG count of the setting whose keyLog equals the entry's second field.
                CountUpRestore(sp(1), isRestoreExecute, arr)
                ' A cancel raised through ProgressRoutine during this entry ends the loop here.
                ' The status file is still written below, but no final summary log is made.
                If _pd.Canceled Then
                    Exit Do
                End If

                '!!! プログレスバーカウントアップ
                _pd.TopMost = True
                ' TopMost is set again because ConfirmOverWrite may have shown another window or
                ' replaced the dialog.
                _pd.CountUp()
                _pd.Message = _pd.Value.ToString & "/" & lstRestore.Count.ToString & "件 リストア完了..."

                ' Saved after the entry so the group-change and final summaries are tagged with
                ' the last entry handled.
                preKey = sp(0)
                preLogKey = sp(1)
                preGroup = sp(2)

                i += 1
            Loop
            ' Reached both at the end of the list and after a cancel detected at the loop bottom.
            WriteStatusFile(arr, FolderBackupTo)

            Return True

        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            ' Closes whichever dialog _pd holds now, including a replacement created by
            ' ConfirmOverWrite.
            If _pd IsNot Nothing Then
                _pd.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Builds one typCount per setting with IsDoAct set, in settings order. Each gets a location
    ''' prefix plus the setting's logPrefix as keyLog and zeroed counts.
    ''' </summary>
    Private Function GetInfoCount(ByVal backupPath As String) As typCount()
        Try
            Dim cntarr As Integer = 0
            For i As Integer = 0 To _tSeparateSettings.tSetting.Count - 1
                If _tSeparateSettings.tSetting(i).IsDoAct = True Then cntarr += 1
            Next
            ' Sized exactly to the active settings; with none active this declares an empty array
            ' and the status file gets no entries.
            Dim arr(cntarr - 1) As typCount
            Dim logKey As String = ""
            Dim cnt As Integer = 0

            For i As Integer = 0 To _tSeparateSettings.tSetting.Count - 1
                If _tSeparateSettings.tSetting(i).IsDoAct = True Then
                    arr(cnt).backupToPath = backupPath
                    ' UNC paths give NP, or SP for shares marked myShare. Local paths give LD, or
                    ' SF when kindSfs is positive, and NP again when the drive root reports a
                    ' network drive type.
                    If _tSeparateSettings.tSetting(i).BackupObject.StartsWith("\\") Then
                        logKey = "NP"
                        If _tSeparateSettings.tSetting(i).myShare Then
                            logKey = "SP"
                        End If
                    Else
                        logKey = "LD"
                        If _tSeparateSettings.tSetting(i).kindSfs > 0 Then
                            logKey = "SF"
                        Else
                            ' ドライブはルートで引く (Mono の DriveInfo はドライブ文字付きのフォルダのパスを受け付けない)
                            Dim di As New IO.DriveInfo(IO.Directory.GetDirectoryRoot(_tSeparateSettings.tSetting(i).BackupObject))
                            If di.DriveType = IO.DriveType.Network Then
                                logKey = "NP"
                            End If
                        End If
                    End If

                    ' Example: a local, non-SFS setting gives "LD" followed by its logPrefix. The
                    ' same key must appear in the second field of list entries for counting to
                    ' match.
                    arr(cnt).keyLog = logKey & _tSeparateSettings.tSetting(i).logPrefix
                    arr(cnt).OK = 0
                    arr(cnt).NG = 0
                    cnt += 1
                End If
            Next

            Return arr


        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Function

    ''' <summary>
    ''' Message text used in every summary log entry; the counts are the running totals at the time
    ''' of the call.
    ''' </summary>
    Private Function EditSuccessString(ByVal cntOkF As Long, ByVal cntNgF As Long, ByVal cntOkD As Long, ByVal cntNgD As Long) As String
        Return "ファイル成功数:" & cntOkF.ToString & " ファイル失敗数:" & cntNgF.ToString & " フォルダ成功数:" & cntOkD.ToString & " フォルダ失敗数:" & cntNgD.ToString
    End Function

    ''' <summary>
    ''' Linear search that updates only the first counter whose keyLog matches. An entry whose key
    ''' matches no active setting changes nothing.
    ''' </summary>
    Private Sub CountUpRestore(ByVal keyLog As String, ByVal IsSuccess As Boolean, ByRef tRestoreCount() As typCount)
        Try
            For i As Integer = 0 To tRestoreCount.Length - 1
                If tRestoreCount(i).keyLog = keyLog Then
                    If IsSuccess Then
                        tRestoreCount(i).OK += 1
                    Else
                        tRestoreCount(i).NG += 1
                    End If
                    Exit For
                End If
            Next
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' The file name rt_yyyyMMdd.status under _logPath means all restores of one day share one
    ''' file, and counts from this run are added to what is already there.
    ''' </summary>
    Private Sub WriteStatusFile(ByVal tRestoreCount() As typCount, ByVal FolderBackupTo As String)
        Try
            '!!! 取り込むステータスファイルパス
            Dim file As String = System.IO.Path.Combine(_logPath, "rt_" & Now.ToString("yyyyMMdd") & ".status")

            ' Counters for other backup folders are skipped; with arrays from GetInfoCount all
            ' match, since both calls get the same folder.
            For i As Integer = 0 To tRestoreCount.Length - 1
                If tRestoreCount(i).backupToPath.ToLower <> FolderBackupTo.ToLower Then Continue For
                ' Previous values are read only when the file exists. arr(i) is passed by
                ' reference, so the stored counts are added into it before the write. Example:
                ' stored "3,1" plus this run's OK 2, NG 0 writes "5,1".
                If System.IO.File.Exists(file) Then
                    AddIniFileValue(file, FolderBackupTo, tRestoreCount(i).keyLog, tRestoreCount(i))
                End If
                WriteIniFileValue(file, CommonVB.CommonFunc.ChangeWithoutEndOfYen(FolderBackupTo), tRestoreCount(i).keyLog, tRestoreCount(i))
            Next

        Catch ex As System.Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the "OK,NG" value for the key and adds it into tCount in place. Missing, empty or
    ''' single-field values leave tCount unchanged, and a non-numeric field throws from CType.
    ''' </summary>
    Private Sub AddIniFileValue(ByVal FileName As String, ByVal SectionName As String, ByVal KeyName As String, ByRef tCount As typCount)
        If SectionName.EndsWith("\") Then
            SectionName = SectionName.TrimEnd("\"c)
        End If

        ' Section name normalisation: a trailing backslash is trimmed, but a bare drive keeps it,
        ' so "D:\Backup\" reads "D:\Backup" and "D:\" reads "D:\".
        If SectionName.Length = 2 AndAlso SectionName.EndsWith(":") Then
            SectionName = SectionName & "\"
        End If
        '!!! キー名の値を取得
        Dim TmpRet As String = CommonVB.CommonFunc.ReadStringFromIni(FileName, SectionName, KeyName, "")
        If TmpRet = "" Then Exit Sub
        '!!! ディリミタがカンマの文字列を変数に格納
        Dim tmpStr() As String = TmpRet.Split(","c)
        If tmpStr Is Nothing OrElse tmpStr.Length < 2 Then Exit Sub
        tCount.OK += CType(tmpStr(0), Integer)
        tCount.NG += CType(tmpStr(1), Integer)

    End Sub

    ''' <summary>
    ''' Stores the counts as "OK,NG", the format AddIniFileValue parses back.
    ''' </summary>
    Private Sub WriteIniFileValue(ByVal FileName As String, ByVal SectionName As String, ByVal KeyName As String, ByVal tCount As typCount)
        Dim WR As String = tCount.OK.ToString & "," & tCount.NG.ToString
        CommonVB.CommonFunc.WriteToIni(FileName, SectionName, KeyName, WR)
    End Sub

    '!!! 上書き確認ダイアログ
    Private Function ConfirmOverWrite(ByRef isOverWrite As Boolean, ByRef isAllNo As Boolean, ByVal isReadonly As Boolean, ByVal FileName As String, ByVal ParentForm As Form, ByRef pd As ProgressDialog) As enmDlgRet
        ' Closes the progress dialog while the prompt is shown, then creates a new one with the
        ' saved minimum, maximum and value. Because pd is ByRef, the caller's _pd now points to
        ' the new dialog.
        Try

            Dim pgbMin As Integer
            Dim pgbMax As Integer
            Dim pgbVal As Integer

            ' The range and position are saved before Close so the replacement dialog resumes at
            ' the same point.
            If pd IsNot Nothing Then
                pgbMin = pd.Minimum
                pgbMax = pd.Maximum
                pgbVal = pd.Value
                pd.Close()
            End If

            Dim dlgConfFileOverWrite As dlgOverWrite
            Dim dlgRet As enmDlgRet = enmDlgRet.YES
            ' The prompt is placed where the closed progress dialog was, so it reads the Location
            ' of that instance.
            dlgConfFileOverWrite = New dlgOverWrite(isReadonly, System.IO.Path.GetFileName(FileName), pd.Location)
            dlgConfFileOverWrite.Location = pd.Location
            isReadonly = False
            isOverWrite = False
            isAllNo = False
            ' Yes means this file, OK means yes to all, No means skip this file, Ignore means no
            ' to all, and Cancel stops the restore. Any other result leaves dlgRet at YES.
            Select Case dlgConfFileOverWrite.ShowDialog()
                Case DialogResult.Yes
                    dlgRet = enmDlgRet.YES
                Case DialogResult.OK
                    isOverWrite = True
                    dlgRet = enmDlgRet.ALL
                Case DialogResult.No
                    dlgRet = enmDlgRet.NO
                Case DialogResult.Ignore
                    isAllNo = True
                    dlgRet = enmDlgRet.ALLNO
                Case DialogResult.Cancel
                    dlgRet = enmDlgRet.CANCEL
            End Select
            dlgConfFileOverWrite.Dispose()

            ' The dialog shown from here on is a new instance, so code must read pd.Canceled from
            ' it rather than from the one that was closed.
            pd = New ProgressDialog
            pd.Title = "リストア進捗状況"
            pd.Minimum = pgbMin
            pd.Maximum = pgbMax
            pd.Value = pgbVal

            pd.Show(ParentForm)
            pd.TopMost = True
            pd.Message = "リストア中です"

            Return dlgRet

        Catch ex As System.Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Function

    '!!! リストア処理ルーチン
    Private Declare Auto Function RX77mailerRestore Lib "RX77mailerDll.dll" Alias "RX77mailerRestore" _
                                                    (ByVal nMailerType As Integer _
                                                    , <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPTStr)> ByVal lpBackPath As String _
                                                    , ByVal dwRX77Flags As Integer _
                                                    , ByVal Key() As Byte _
                                                    , ByVal lpCA As CALLBACK_STATUS _
                                                    , ByVal lpData As Int32 _
                                                    , ByVal isUpdate As Boolean _
                                                    , <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef tOption As typOption _
                                                    , <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPTStr)> ByVal lpLstRestore As String) As Integer

    ''' <summary>
    ''' プログレスコールバック
    ''' </summary>
    ''' <param name="totalFileSize">対象ファイルサイズ</param>
    ''' <param name="totalBytesTransferred">状況ファイルサイズ</param>
    ''' <param name="streamSize"></param>
    ''' <param name="streamBytesTransferred"></param>
    ''' <param name="streamNumber"></param>
    ''' <param name="callBackReason"></param>
    ''' <param name="sourceHandle">コピー元ファイルハンドル</param>
    ''' <param name="destinationHandle">コピー先ファイルハンドル</param>
    ''' <param name="lpData"></param>
    ''' <returns>コピー継続可否(1なら中断)</returns>
    ''' <remarks></remarks>
    Private Delegate Function Rx77ProgressRoutine(ByVal totalFileSize As Long _
                                                  , ByVal totalBytesTransferred As Long _
                                                  , ByVal streamSize As Long _
                                                  , ByVal streamBytesTransferred As Long _
                                                  , ByVal streamNumber As Int32 _
                                                  , ByVal callBackReason As Int32 _
                                                  , ByVal sourceHandle As IntPtr _
                                                  , ByVal destinationHandle As IntPtr _
                                                  , ByVal lpData As Int32) As Int32

    ''' <summary>
    ''' Restores one backup file to lpNewFileName, calling the progress routine while it copies.
    ''' dwRX77Flags carries the encryption/compression bits from GoRestore and key carries the
    ''' 16-byte key. SetLastError lets GetLastError report its failure code.
    ''' </summary>
    <DllImport("AirBackCommons.dll", EntryPoint:="RX77Restore", CharSet:=CharSet.Unicode, SetLastError:=True)> _
    Private Shared Function RX77Restore(ByVal lpExistingFileName As String _
                                        , ByVal lpNewFileName As String _
                                        , ByVal LPPROGRESS_ROUTINE As Rx77ProgressRoutine _
                                        , ByVal lpData As Int32 _
                                        , ByVal pbCancel As Int32 _
                                        , ByVal dwCopyFlags As Int32 _
                                        , ByVal dwRX77Flags As Int32 _
                                        , ByVal key() As Byte) As Boolean
    End Function

    ''' <summary>
    ''' Copies the access control list from the backup item to the destination. GoRestore calls it
    ''' only when isDomain is set.
    ''' </summary>
    <DllImport("AirBackCommons.dll", EntryPoint:="RX77CopyDACL", CharSet:=CharSet.Unicode, SetLastError:=True)> _
    Private Shared Function RX77CopyDACL(ByVal source As String _
                                         , ByVal destination As String) As Boolean
    End Function

    ''' <summary>
    ''' Returns the error code saved by the most recent P/Invoke declared with SetLastError, which
    ''' here means RX77Restore or RX77CopyDACL.
    ''' </summary>
    Private Shared Function GetLastError() As Int32
        Return Marshal.GetLastWin32Error()
    End Function

#End Region

#Region "削除処理"

    ''' <summary>
    ''' Entries here are split differently from restore entries: field 1 is the restore type and
    ''' field 2 the path. Results go only into the ByRef counters. Nothing is written to the status
    ''' file, and the dialog is closed in Finally.
    ''' </summary>
    Private Function GoDelete( _
                       ByVal lstDelete As List(Of String) _
                     , ByVal ParentForm As Form _
                     , ByRef cntOkF As Long _
                     , ByRef cntNgF As Long _
                     , ByRef cntOkD As Long _
                     , ByRef cntNgD As Long _
                     , Optional ByVal IsDelReadOnly As Boolean = False _
                   ) As Boolean
        Try
            '!!! プログレスバー生成
            _pd = New ProgressDialog
            _pd.Title = "削除進捗状況"
            _pd.Minimum = 0
            _pd.Maximum = lstDelete.Count
            _pd.Value = 0

            _pd.Show(ParentForm)
            _pd.TopMost = True

            _pd.Message = "削除中です"

            ' The progress value is set to the index before the item, and to index + 1 after it is
            ' handled.
            For iLoop As Integer = 0 To lstDelete.Count - 1
                _pd.Value = iLoop
                _pd.Message = iLoop.ToString & "/" & lstDelete.Count.ToString & "件 削除完了..."
                '!!! キャンセルされた場合は終了する
                If _pd.Canceled Then
                    ' A cancel ends the loop before the next item; items already deleted stay
                    ' counted.
                    Return True
                End If
                ' A Split with no pipe in the entry yields one element, so field 1 raises an
                ' exception that surfaces as ApplicationException.
                Dim RestoreSplitter() As String = Split(lstDelete(iLoop), "|")
                Dim tFileAttributes As System.IO.FileAttributes
                Dim isAttributeRet As Boolean = False
                Select Case CType(RestoreSplitter(1), enmRestoreType)
                    Case enmRestoreType.File
                        Try
                            ' A file already missing counts as a failure, not a success.
                            If System.IO.File.Exists(RestoreSplitter(2)) = False Then
                                cntNgF += 1
                                Continue For
                            End If
                            tFileAttributes = System.IO.File.GetAttributes(RestoreSplitter(2))
                            ' Read-only files are deleted only with IsDelReadOnly. Without it they
                            ' are skipped and counted neither as OK nor NG, so OK + NG can be less
                            ' than the list length.
                            If (tFileAttributes And System.IO.FileAttributes.ReadOnly) = System.IO.FileAttributes.ReadOnly Then
                                If IsDelReadOnly Then
                                    '!!! 読み取り専用属性を上書き
                                    isAttributeRet = False
                                    ' Up to 10 tries. Only a thrown exception waits 100 ms before
                                    ' the next try, so failing tries add at most 900 ms. A try
                                    ' that succeeds but still shows the flag retries at once.
                                    For attempt As Integer = 1 To 10
                                        Try
                                            System.IO.File.SetAttributes(RestoreSplitter(2), System.IO.FileAttributes.Normal)
                                            tFileAttributes = System.IO.File.GetAttributes(RestoreSplitter(2))
                                            If Not ((tFileAttributes And System.IO.FileAttributes.ReadOnly) = System.IO.FileAttributes.ReadOnly) Then
                                                isAttributeRet = True
                                                Exit For
                                            End If
                                        Catch ex As Exception
                                            If attempt >= 10 Then
                                                _AccessLog.WriteLog(enmLogKind.Close, Now, enmMessageLevel.Warning, "RestoreOrDelete", "GoDelete(File)", 0, 0, GetLastError(), RestoreSplitter(2), "", " ", "", "")
                                            Else
                                                System.Threading.Thread.Sleep(100)
                                            End If
                                        End Try
                                    Next
                                    If isAttributeRet = False Then
                                        cntNgF += 1
                                        Continue For
                                    End If
                                Else
                                    ' Skipped read-only item; Continue For also skips the progress
                                    ' update at the bottom, which the next item's index update
                                    ' covers.
                                    Continue For
                                End If
                            End If

                            ' A delete succeeds only when the file is gone afterwards. The same
                            ' 10-try, 100 ms retry pattern as above applies, and the Exists check
                            ' after the loop decides NG.
                            For attempt As Integer = 1 To 10
                                Try
                                    System.IO.File.Delete(RestoreSplitter(2))
                                    If System.IO.File.Exists(RestoreSplitter(2)) = False Then
                                        cntOkF += 1
                                        Exit For
                                    End If
                                Catch ex As Exception
                                    If attempt >= 10 Then
                                        _AccessLog.WriteLog(enmLogKind.Close, Now, enmMessageLevel.Warning, "RestoreOrDelete", "GoDelete(File)", 0, 0, GetLastError(), RestoreSplitter(2), "", " ", "", "")
                                    Else
                                        System.Threading.Thread.Sleep(100)
                                    End If
                                End Try
                            Next
                            ' Covers both ten failed attempts and a delete that returned without
                            ' removing the file.
                            If System.IO.File.Exists(RestoreSplitter(2)) Then
                                cntNgF += 1
                                Continue For
                            End If
                        Catch ex As Exception
                            _AccessLog.WriteLog(enmLogKind.Close, Now, enmMessageLevel.Warning, "RestoreOrDelete", "GoDelete(File)", 0, 0, GetLastError(), RestoreSplitter(2), "", " ", "", "")
                            cntNgF += 1
                        End Try
                    ' Folder entries follow the same missing, read-only, retry and verify steps as
                    ' files, counting into the folder totals.
                    Case enmRestoreType.Folder
                        Try
                            If System.IO.Directory.Exists(CommonVB.CommonFunc.AddFolderSlash(RestoreSplitter(2))) = False Then
                                cntNgD += 1
                                Continue For
                            End If
                            ' File.GetAttributes also works on directories, so the same read-only
                            ' test applies to a folder path.
                            tFileAttributes = System.IO.File.GetAttributes(CommonVB.CommonFunc.AddFolderSlash(RestoreSplitter(2)))
                            If (tFileAttributes And System.IO.FileAttributes.ReadOnly) = System.IO.FileAttributes.ReadOnly Then
                                If IsDelReadOnly Then
                                    '!!! 読み取り専用属性を上書き
                                    isAttributeRet = False
                                    For attempt As Integer = 1 To 10
                                        Try
                                            System.IO.File.SetAttributes(CommonVB.CommonFunc.AddFolderSlash(RestoreSplitter(2)), System.IO.FileAttributes.Normal)
                                            tFileAttributes = System.IO.File.GetAttributes(CommonVB.CommonFunc.AddFolderSlash(RestoreSplitter(2)))
                                            If Not ((tFileAttributes And System.IO.FileAttributes.ReadOnly) = System.IO.FileAttributes.ReadOnly) Then
                                                isAttributeRet = True
                                                Exit For
                                            End If
                                        Catch ex As Exception
                                            If attempt >= 10 Then
                                                _AccessLog.WriteLog(enmLogKind.Close, Now, enmMessageLevel.Warning, "RestoreOrDelete", "GoDelete(Folder)", 0, 0, GetLastError(), RestoreSplitter(2), "", " ", "", "")
                                            Else
                                                System.Threading.Thread.Sleep(100)
                                            End If
                                        End Try
                                    Next
                                    If isAttributeRet = False Then
                                        cntNgD += 1
                                        Continue For
                                    End If
                                Else
                                    Continue For
                                End If
                            End If

                            For attempt As Integer = 1 To 10
                                Try
                                    ' A non-recursive delete fails while the folder has contents,
                                    ' so a folder succeeds only if its files and subfolders were
                                    ' removed by earlier entries; otherwise it ends as NG after
                                    ' ten tries.
                                    System.IO.Directory.Delete(CommonVB.CommonFunc.AddFolderSlash(RestoreSplitter(2)))
                                    If System.IO.Directory.Exists(CommonVB.CommonFunc.AddFolderSlash(RestoreSplitter(2))) = False Then
                                        cntOkD += 1
                                        Exit For
                                    End If
                                Catch ex As Exception
                                    If attempt >= 10 Then
                                        _AccessLog.WriteLog(enmLogKind.Close, Now, enmMessageLevel.Warning, "RestoreOrDelete", "GoDelete(Folder)", 0, 0, GetLastError(), RestoreSplitter(2), "", " ", "", "")
                                    Else
                                        System.Threading.Thread.Sleep(100)
                                    End If
                                End Try
                            Next
                            If System.IO.Directory.Exists(CommonVB.CommonFunc.AddFolderSlash(RestoreSplitter(2))) Then
                                cntNgD += 1
                                Continue For
                            End If


                        Catch ex As Exception
                            _AccessLog.WriteLog(enmLogKind.Close, Now, enmMessageLevel.Warning, "RestoreOrDelete", "GoDelete(Folder)", 0, 0, GetLastError(), RestoreSplitter(2), "", " ", "", "")
                            cntNgD += 1
                        End Try

                End Select

                '!!! カウントアップ
                _pd.Value = iLoop + 1
                ' The progress value and message use the number of items done.
                _pd.Message = (iLoop + 1).ToString & "/" & lstDelete.Count.ToString & "件 削除完了..."

            Next iLoop
            ' Returns True whether or not any item failed; failures show only in the counters and
            ' the log.
            Return True
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)

        Finally
            If _pd IsNot Nothing Then
                _pd.Close()
            End If

        End Try
    End Function

    ''' <summary>
    ''' Clears read-only on the folder, on every file directly inside it and on each subfolder
    ''' recursively. Setting Normal also removes other attributes. Any exception stops the walk and
    ''' returns False, leaving later items unchanged.
    ''' </summary>
    Private Function RemoveReadonlyAttribute(ByVal dirInfo As System.IO.DirectoryInfo) As Boolean
        Try
            '!!! 読み取り専用属性が付与されているフォルダを上書き
            If (dirInfo.Attributes And System.IO.FileAttributes.ReadOnly) = System.IO.FileAttributes.ReadOnly Then
                ' Assigning Normal replaces all attributes, not only the read-only bit.
                dirInfo.Attributes = System.IO.FileAttributes.Normal
            End If
            '!!! フォルダ配下のすべてのファイルに実行
            For Each fInfo As System.IO.FileInfo In dirInfo.GetFiles()
                '!!! 読み取り専用属性が付与されているファイルを上書き
                If (fInfo.Attributes And System.IO.FileAttributes.ReadOnly) = System.IO.FileAttributes.ReadOnly Then
                    fInfo.Attributes = System.IO.FileAttributes.Normal
                End If
            Next

            ' Each subfolder is reopened with a trailing backslash before recursing.
            For Each dInfo As System.IO.DirectoryInfo In dirInfo.GetDirectories()
                Dim dInf As New System.IO.DirectoryInfo(dInfo.FullName & "\")
                RemoveReadonlyAttribute(dInf)
            Next

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "共通関数"

    ''' <summary>
    ''' The type field is compared with CStr of the enum values, i.e. their numeric text, so the
    ''' list must store the number. Anything else, including an empty field, gives Error.
    ''' </summary>
    Private Function CheckFolderOrFile(ByVal StrSplit As String) As enmRestoreType
        Select Case StrSplit
            Case CStr(enmKindFileLOG.FOLDER)
                Return enmRestoreType.Folder
            Case CStr(enmKindFileLOG.FILE)
                Return enmRestoreType.File
            Case Else
                Return enmRestoreType.Error
        End Select
    End Function

#End Region

End Class

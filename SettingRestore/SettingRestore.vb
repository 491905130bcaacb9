Imports CommonVB.CommonFunc
Imports CommonVB.ListViewItemComparer
Imports ReadWriteXML.ReadWriteConfigXML
Imports System.Diagnostics
Imports System.Environment
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports SettingRestore.modRestore

''' <summary>
''' Holds the restore browser's state: copies of the settings, the current mode and paths, and the
''' parallel extension, icon and kind-name lists that every list row depends on.
''' </summary>
Public Class SettingRestore
    ''' <summary>
    ''' Only AirBack (0) and AirBackRestore (1) are distinct values; the four other names are
    ''' aliases with the same numbers, so each Select Case on _mode treats Restore/HardDisk like
    ''' AirBack and ModeRestore/StandAlone like AirBackRestore.
    ''' </summary>
    Public Enum enmModeRestore
        AirBack = 0
        AirBackRestore = 1
        ' 008・013 の呼び名
        Restore = AirBack
        ModeRestore = AirBackRestore
        ' 006 の呼び名 (インストールした PC で / メディアから単独で)
        HardDisk = AirBack
        StandAlone = AirBackRestore
    End Enum

    ''' <summary>
    ''' Set by Init from the caller, then cleared and reloaded from the selected backup set's own
    ''' folder each time cmbSelBackupSet changes; _SeparateSettings(0) is the only element later
    ''' code reads.
    ''' </summary>
    Public _SettingMain As clsSettingMain = Nothing
    Public _SeparateSettings() As clsSeparateSettings = Nothing
    ''' <summary>
    ''' Settings read by ReadConfig (from _SetPath, or from the combo text when _isStandAlone);
    ''' _SeparateSettingsPC is always indexed with the combo index shifted by _hasCloud.
    ''' </summary>
    Public _SettingMainPC As clsSettingMain = Nothing
    Public _SeparateSettingsPC() As clsSeparateSettings = Nothing

    ''' <summary>
    ''' Decides which ini Init reads, which message is logged on restore, and which settings object
    ''' a delete passes to RestoreOrDelete.
    ''' </summary>
    Private _mode As enmModeRestore
    ''' <summary>
    ''' Settings path passed to ReadConfig, DoCheckMedia and the search form.
    ''' </summary>
    Private _SetPath As String = ""
    ''' <summary>
    ''' Log folder passed on to the XML reader, the search form and DoAction.
    ''' </summary>
    Private _LogPath As String
    ''' <summary>
    ''' Sibling position of the node whose tooltip was last set; starting at -1 makes the first
    ''' hovered node always set its tooltip.
    ''' </summary>
    Private _oldNodeIndex As Int32 = -1
    ''' <summary>
    ''' One sort direction shared by all columns; ListViewRestore_ColumnClick flips it on every
    ''' click.
    ''' </summary>
    Private _ListViewSortOrder As SortOrder = SortOrder.None
    ''' <summary>
    ''' Passed unchanged to DoCheckMedia and to the search form.
    ''' </summary>
    Private _onedayPassword As String = ""
    ''' <summary>
    ''' Where the last mouse button went down in ListViewRestore; DoubleClick's EventArgs carries no
    ''' position, so the double-click hit test uses this point.
    ''' </summary>
    Private _ListViewHitPoint As Point
    ''' <summary>
    ''' Clone of the node that was selected before a generation change; only its Name is used to
    ''' find the matching node in the rebuilt tree.
    ''' </summary>
    Private _selectedNode As TreeNode
    ''' <summary>
    ''' True while a generation button handler runs, so the AfterSelect raised during the rebuild
    ''' does not recount generations or reset lblMax and the buttons.
    ''' </summary>
    Private _isPushedMoveGen As Boolean = False
    ''' <summary>
    ''' Makes AfterSelect set the generation buttons only the first time a node is selected after
    ''' start-up.
    ''' </summary>
    Private _isFirstInit As Boolean = True
    Private WithEvents _frmSearch As frmSearch
    ''' <summary>
    ''' Created for each restore or delete and disposed right after DoAction returns.
    ''' </summary>
    Public WithEvents _RestoreOrDelete As RestoreOrDelete
    ''' <summary>
    ''' True only when the ini has UseAccount = 1 and a non-empty Domain; passed to the restore's
    ''' DoAction and to the search form.
    ''' </summary>
    Private _isDomain As Boolean = False
    ''' <summary>
    ''' Lowercased extensions from "assoc", with "&lt;FOLDER&gt;" at 0 and "&lt;UNKNOWN&gt;" at 1;
    ''' an extension's position here is also its image index in ImageListForIcon and its index in
    ''' _listKindName.
    ''' </summary>
    Private _listExt As List(Of String) = Nothing
    ''' <summary>
    ''' File-kind names filled in the same order as _listExt, so both lists share one index.
    ''' </summary>
    Private _listKindName As List(Of String) = Nothing
    ''' <summary>
    ''' Set when any tSeparateFile entry is a cloud entry; such entries get no combo item, and the
    ''' combo index is then increased by one wherever _SeparateSettingsPC is indexed.
    ''' </summary>
    Private _hasCloud As Boolean = False

    ''' <summary>
    ''' Snapshot of one child node's expanded flag, keyed by the node's Name, taken before
    ''' DispNodeUnderTwoHierarchy clears and rebuilds the children.
    ''' </summary>
    Private Structure typNodeExpand
        Dim isExpand As Boolean
        Dim path As String
    End Structure
#Region "Init"
    ''' <summary>
    '''     初期起動時
    ''' </summary>
    ''' <param name="mode">起動モード</param>
    ''' <param name="pathSet"></param>
    ''' <param name="pathLog"></param>
    ''' <param name="tSettingMain"></param>
    ''' <param name="tSeparateSettings"></param>
    ''' <param name="AccessLog"></param>
    ''' <param name="LicenceKey"></param>
    ''' <param name="onedayPassword"></param>
    ''' <remarks></remarks>
    Public Sub Init(
                   ByVal mode As enmModeRestore,
                   ByVal pathSet As String,
                   ByVal pathLog As String,
                   ByVal tSettingMain As clsSettingMain,
                   ByVal tSeparateSettings As clsSeparateSettings(),
                   ByVal AccessLog As AccessLog.AccessLog,
                   ByVal LicenceKey() As String,
                   ByVal onedayPassword As String,
                   ByVal rm As System.Resources.ResourceManager)
        ' Any failure is logged and rethrown as an ApplicationException with the method name
        ' appended, so the caller must handle it.
        Try

            '共通オブジェクト
            modCommon._rm = rm

            ' These values are stored before the ini and list work below, which reads _mode and
            ' the log object.
            _mode = mode
            _SetPath = pathSet
            _LogPath = pathLog
            modRestore._AccessLog = AccessLog
            modRestore._LicenceKey = LicenceKey
            _onedayPassword = onedayPassword

            ' The stored settings are the CloneCopy results, not the objects the caller passed.
            _SettingMain = tSettingMain.CloneCopy

            ' tSeparateSettings must not be Nothing; an empty array gives ReDim(-1), a zero-length
            ' array, and the copy loop runs zero times.
            ReDim _SeparateSettings(tSeparateSettings.Length - 1)
            For ii As Int32 = 0 To _SeparateSettings.Length - 1
                _SeparateSettings(ii) = tSeparateSettings(ii).CloneCopy
            Next

            Dim pathSep As String = ""
            Dim pathSepIni As String = ""
            Dim UseAccount As Int32 = 0
            Dim Domain As String = ""
            ' Reset first so a second Init call cannot keep a domain flag from the earlier call.
            _isDomain = False
            ' AirBack always reads AirBackFS.ini under CommonApplicationData\RI\AirBackFS;
            ' AirBackRestore prefers AirBackRestore.ini next to the executable and falls back to
            ' that same AirBackFS.ini when it is absent.
            Select Case _mode
                Case enmModeRestore.AirBack
                    pathSep = IO.Path.Combine(
                    GetFolderPath(SpecialFolder.CommonApplicationData),
                        "RI\AirBackFS")
                    pathSepIni = IO.Path.Combine(pathSep, "AirBackFS.ini")
                    ' A missing key or file gives the default 0, which leaves _isDomain False.
                    UseAccount = ReadIntegerFromIni(pathSepIni, "Service", "UseAccount", 0)
                    Domain = CommonVB.CommonFunc.ReadStringFromIni(pathSepIni, "Service", "Domain", "")
                    ' Both conditions are required: UseAccount 1 with an empty Domain, or a Domain
                    ' with UseAccount 0, keeps _isDomain False.
                    If UseAccount = 1 And Domain <> "" Then _isDomain = True
                Case enmModeRestore.AirBackRestore
                    pathSep = IO.Path.GetDirectoryName(Application.ExecutablePath)
                    pathSepIni = IO.Path.Combine(pathSep, "AirBackRestore.ini")
                    ' Only the file's existence is checked; an AirBackRestore.ini without the keys
                    ' still wins over AirBackFS.ini and yields the defaults.
                    If Not IO.File.Exists(pathSepIni) Then
                        pathSep = IO.Path.Combine(
                        GetFolderPath(SpecialFolder.CommonApplicationData),
                            "RI\AirBackFS")
                        pathSepIni = IO.Path.Combine(pathSep, "AirBackFS.ini")
                    End If
                    ' Same rule as the AirBack branch, applied to whichever ini was chosen above.
                    UseAccount = ReadIntegerFromIni(pathSepIni, "Service", "UseAccount", 0)
                    Domain = CommonVB.CommonFunc.ReadStringFromIni(pathSepIni, "Service", "Domain", "")
                    If UseAccount = 1 And Domain <> "" Then _isDomain = True
            End Select

            ' Must run before SetIconToImageList, which walks this list and appends one image and
            ' one kind name per entry in the same order, keeping the three lists index-aligned.
            _listExt = GetFileExtList()
            _listKindName = New List(Of String)
            ' A Nothing or empty extension list makes this return False and add no images or kind
            ' names.
            SetIconToImageList(_listExt, _listKindName)
            '世代リセット
            Call ResetControlGeneration()

            ' Default target for "restore to another folder": Desktop\RESTORE_RI\<today as
            ' yyyyMMdd>; btnRestoreOpenFolder_Click builds the same shape under a chosen folder.
            Me.txtRestoreFolderPath.Text = IO.Path.Combine(
                GetFolderPath(SpecialFolder.DesktopDirectory),
                RESTORE_RI & "\" & Now.ToString("yyyyMMdd"))

            ' The combo lists backup destinations in tSeparateFile order, leaving out cloud
            ' entries; the shown index therefore differs from the settings index when a cloud
            ' entry is skipped.
            cmbSelBackupSet.Items.Clear()
            For ii As Int32 = 0 To tSettingMain.tSeparateFile.Count - 1
                If tSettingMain.tSeparateFile(ii).Cloud = True Then
                    _hasCloud = True
                    Continue For
                End If
                ' A bare drive destination such as "E:" is shown as "E:\"; ReadConfigOnlyOne
                ' normalises Dst the same way so the two compare equal.
                If tSettingMain.tSeparateFile(ii).Dst.Length = 2 AndAlso tSettingMain.tSeparateFile(ii).Dst.EndsWith(":") Then
                    cmbSelBackupSet.Items.Add(tSettingMain.tSeparateFile(ii).Dst & "\")
                Else
                    cmbSelBackupSet.Items.Add(tSettingMain.tSeparateFile(ii).Dst)
                End If
            Next
            ' The combo starts with no selection, so setting index 0 raises SelectedIndexChanged,
            ' which loads the settings and builds the tree; with no non-cloud entries nothing is
            ' loaded.
            If cmbSelBackupSet.Items.Count > 0 Then
                cmbSelBackupSet.SelectedIndex = 0
            End If


        Catch ex As Exception
            ' Logged as a stopping error before the exception is rethrown below.
            _AccessLog.WriteLog(
                Global.AccessLog.AccessLog.enmLogKind.ERR, Now(),
                Global.AccessLog.AccessLog.enmMessageLevel.ERR_STOP,
                MethodBase.GetCurrentMethod().DeclaringType.Name,
                MethodBase.GetCurrentMethod().Name,
                , , ,
                , ex.Message)
            Throw New ApplicationException(ex.Message & vbCrLf & MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub
    ''' <summary>
    '''     拡張子関連情報を取得する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetFileExtList() As List(Of String)
        ' GetTempFileName creates an empty file; cmd then overwrites it with the output of
        ' "assoc", one ".ext=filetype" line per association.
        Dim tmpFile As String = IO.Path.GetTempFileName
        ' The command runs hidden, without the shell and without redirection; output reaches the
        ' file through the ">" in the arguments.
        Dim psi As New ProcessStartInfo()
        psi.FileName = "cmd.exe"

        'stdin をリダイレクトしない
        psi.RedirectStandardInput = False

        'stdout をリダイレクトしない
        psi.RedirectStandardOutput = False

        'シェルを使用しない
        psi.UseShellExecute = False

        'コンソール・ウィンドウを開かない
        psi.WindowStyle = ProcessWindowStyle.Hidden

        'コンソール・ウィンドウを作成しない
        psi.CreateNoWindow = True

        'パラメーター
        psi.Arguments = "/C assoc > " & """" & tmpFile & """"

        'アプリケーションの起動
        Dim p As Process = Process.Start(psi)

        ' Returns after at most 30 seconds; the temp file is read either way, so a slow "assoc"
        ' can leave the list shorter.
        p.WaitForExit(30000)  '30秒で終了しなかった場合

        ' Without the file the result is Nothing, and SetIconToImageList then adds no images or
        ' kind names.
        If Not IO.File.Exists(tmpFile) Then Return Nothing
        ' The output is decoded as Shift-JIS and read to the end, one entry per line.
        Dim sr As New StreamReader(tmpFile, Encoding.GetEncoding("Shift-JIS"))
        Dim listStr As New List(Of String)
        While sr.Peek > -1
            listStr.Add(sr.ReadLine)
        End While
        sr.Close()

        Dim listName As New List(Of String)
        ' These two fixed entries take positions 0 and 1 so that they match the folder and unknown
        ' images SetIconToImageList adds first.
        listName.Add("<FOLDER>")
        listName.Add("<UNKNOWN>")
        For ii As Int32 = 0 To listStr.Count - 1
            ' ".txt=txtfile" gives ".txt"; the leading dot is kept because Path.GetExtension also
            ' returns it. A line without "=" adds "" so every line still holds one position.
            Dim workStr() As String = Split(listStr(ii), "=")
            If workStr.Length > 1 Then
                listName.Add(workStr(0).ToLower)
            Else
                listName.Add("")
            End If
        Next
        ' The temp file is deleted only on this path; the early return above leaves nothing to
        ' delete.
        File.Delete(tmpFile)

        Return listName
    End Function
    ''' <summary>
    '''     拡張子に対するアイコンをイメージリストに追加し、ファイル種類一覧を作成する
    ''' </summary>
    ''' <param name="listExt"></param>
    ''' <param name="listKindName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SetIconToImageList(listExt As List(Of String), ByRef listKindName As List(Of String)) As Boolean
        'Existed?
        If listExt Is Nothing Then Return False
        ' Nothing is added to ImageListForIcon or listKindName when there are no extensions.
        If listExt.Count = 0 Then Return False

        ' ImageListExt images 0 and 2 become ImageListForIcon images 0 and 1, matching "<FOLDER>"
        ' and "<UNKNOWN>" in the extension list.
        ImageListForIcon.Images.Add(ImageListExt.Images(0))
        ImageListForIcon.Images.Add(ImageListExt.Images(2))
        listKindName.Add("ファイル フォルダ－")
        listKindName.Add("不明")
        '2行目以降
        For ii As Int32 = 0 To listExt.Count - 1
            ' Positions 0 and 1 were added just above; each later entry adds exactly one image and
            ' one kind name so the indexes stay aligned.
            If ii = 0 Or ii = 1 Then Continue For '0行目のフォルダはとばす

            Dim shFile As New SHFILEINFO
            ' ".txt" becomes the pattern "*.txt"; a blank placeholder entry gives just "*".
            Dim strExt = "*" & listExt(ii)
            ' The shell is asked for the icon and type name of the pattern; a zero return means it
            ' gave no information.
            Dim rtn As IntPtr =
                SHGetFileInfoW(strExt, 0, shFile, Marshal.SizeOf(shFile), &H511)

            ' Without shell information the entry gets the same image as "<UNKNOWN>".
            If rtn.Equals(IntPtr.Zero) Then
                ImageListForIcon.Images.Add(ImageListExt.Images(2))
            Else
                ' The shell-provided icon handle is wrapped as an Icon; if that yields Nothing,
                ' SystemIcons.Error is added so the entry still holds its position.
                Dim sysIcon As Icon = System.Drawing.Icon.FromHandle(shFile.hIcon)
                If sysIcon IsNot Nothing Then
                    ImageListForIcon.Images.Add(sysIcon)
                Else
                    ImageListForIcon.Images.Add(SystemIcons.Error)
                End If
            End If
            ' Added in every case, even when the call failed, so listKindName stays the same
            ' length as the image list.
            listKindName.Add(shFile.szTypeName)
        Next
        Return True
    End Function
#End Region
#Region "リストアフォルダＴree処理()"
    ''' <summary>
    '''     指定パスのフォルダ、ファイルを、表示アイテムに追加する。
    ''' </summary>
    ''' <param name="isChecked"></param>
    ''' <param name="FullPath"></param>
    ''' <param name="LastUpdateTime"></param>
    ''' <param name="dispItems"></param>
    ''' <param name="ImageListForIcon"></param>
    ''' <param name="listHandle"></param>
    ''' <param name="cntDisp"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function AddItemToListView2(
        isChecked As Boolean,
        FullPath As String,
        LastUpdateTime As Date,
        ByRef dispItems() As ListViewItem,
        ByRef ImageListForIcon As ImageList,
        ByRef listHandle As List(Of IntPtr),
        Optional ByRef cntDisp As Int32 = 0) As Boolean

        ' Declared here but not used by the steps below.
        Dim shFile As New SHFILEINFO

        Try
            ' The folder test runs first; a path that is neither folder nor file returns False
            ' without touching dispItems or cntDisp, and the caller counts it as an error.
            Dim isFile As Boolean = False
            Dim showName As String
            If Directory.Exists(AddFolderSlash(FullPath)) Then
                showName = Path.GetFileName(FullPath)
                isFile = False
            ElseIf File.Exists(FullPath) Then
                showName = Path.GetFileName(FullPath)
                isFile = True
            Else
                Return False
            End If
            ' Writes into the next free slot, so the caller must size dispItems to at least
            ' cntDisp + 1.
            dispItems(cntDisp) = New ListViewItem(showName)
            ' Name is "1" for a file and "0" for a folder.
            dispItems(cntDisp).Name = IIf(isFile, 1, 0).ToString
            dispItems(cntDisp).Checked = isChecked
            '******************ここから******************
            Dim IconIndex As Int32
            If isFile Then
                Dim ext As String = Path.GetExtension(showName)
                ' "Report.PDF" gives ".pdf" and its position in _listExt; an unknown extension
                ' falls back to 1. A name without extension looks up "", which matches the first
                ' blank placeholder if "assoc" produced one.
                IconIndex = _listExt.IndexOf(ext.ToLower)
                If IconIndex < 0 Then IconIndex = 1
            Else
                '0行目にFolder.iconが設定されているのでIndex0
                IconIndex = 0
            End If
            ' The same index picks the icon and, below, the kind-name column, relying on the three
            ' lists being aligned.
            dispItems(cntDisp).ImageIndex = IconIndex
            '******************ここまで******************
            If isFile Then
                Dim info As New IO.FileInfo(FullPath)
                ' The size text is the first element CnvUnit returns for the file length.
                Dim workSize() As String = CnvUnit(enmCalUnitType.KB, CULng(info.Length), CULng(info.Length))
                dispItems(cntDisp).SubItems.Add(workSize(0))
            Else
                ' Folders get an empty size and carry their full path in Tag;
                ' ListViewRestore_DoubleClick uses a non-Nothing Tag to tell folders from files.
                dispItems(cntDisp).SubItems.Add("")
                dispItems(cntDisp).Tag = FullPath
            End If
            dispItems(cntDisp).SubItems.Add(_listKindName(IconIndex))
            ' Last-write time shown as short date plus short time in the current culture.
            dispItems(cntDisp).SubItems.Add(LastUpdateTime.ToShortDateString & " " & LastUpdateTime.ToShortTimeString)

            ' Incremented only after a row is fully built, so filled slots stay contiguous and the
            ' caller can trim the array to cntDisp.
            cntDisp += 1
            Return True
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & MethodBase.GetCurrentMethod().Name)
        End Try
    End Function
    ''' <summary>
    '''     TreeView(TreeViewRestore)がノード開いた時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TreeViewRestore_AfterExpand(sender As Object, e As TreeViewEventArgs) Handles TreeViewRestore.AfterExpand
        Try
            If e.Node Is Nothing Then Exit Sub
            ' Root nodes keep the images DispTreeView gave them; deeper folders switch to image 3
            ' when expanded and back to 2 when collapsed.
            If e.Node.Level > 0 Then
                e.Node.ImageIndex = 3
                e.Node.SelectedImageIndex = 3
            End If
            ' 2階層下までのディレクトリ構造を作成しTreeNodeに追加する。
            Call DispNodeUnderTwoHierarchy(e.Node)
        Catch ex As Exception
            _AccessLog.WriteLog(
                AccessLog.AccessLog.enmLogKind.ERR, Now(),
                AccessLog.AccessLog.enmMessageLevel.ERR_STOP,
                MethodBase.GetCurrentMethod().DeclaringType.Name,
                MethodBase.GetCurrentMethod().Name,
                , , ,
                , ex.Message)
            Throw New ApplicationException(ex.Message & vbCrLf & MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub
    ''' <summary>
    '''     TreeView(TreeViewRestore)がノード閉じた時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TreeViewRestore_AfterCollapse(sender As Object, e As TreeViewEventArgs) Handles TreeViewRestore.AfterCollapse
        Try
            If e.Node Is Nothing Then Exit Sub
            ' Undoes the image change made on expand, for non-root nodes only.
            If e.Node.Level > 0 Then
                e.Node.ImageIndex = 2
                e.Node.SelectedImageIndex = 2
            End If
        Catch ex As Exception
            _AccessLog.WriteLog(
                AccessLog.AccessLog.enmLogKind.ERR, Now(),
                AccessLog.AccessLog.enmMessageLevel.ERR_STOP,
                MethodBase.GetCurrentMethod().DeclaringType.Name,
                MethodBase.GetCurrentMethod().Name,
                , , ,
                , ex.Message)
            Throw New ApplicationException(ex.Message & vbCrLf & MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub
    ''' <summary>
    '''     TreeView(TreeViewRestore)のノード選択した時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TreeViewRestore_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeViewRestore.AfterSelect
        Try
            ' No node means nothing to list.
            If e.Node Is Nothing Then
                '初期化
                Me.ListViewRestore.Items.Clear()
                Exit Sub
            End If
            ' A node whose Tag path is not an existing folder, including roots DispTreeView gave
            ' an empty Tag, only clears the list; the checkboxes, labels and generation range are
            ' left as they were.
            If Not Directory.Exists(AddFolderSlash(e.Node.Tag.ToString)) Then
                '存在しないフォルダは表示できない
                Me.ListViewRestore.Items.Clear()
                Exit Sub
            End If
            ' Blocks further clicks while the disk is read; the Finally block restores the tree
            ' and cursor even when an exception is rethrown.
            Me.TreeViewRestore.Enabled = False
            Me.Cursor = Cursors.WaitCursor

            '＊＊＊追加20210908 BEG
            Dim rootNode = e.Node
            ' Walks up to the top-level node, whose Tag is the backup path of one configured
            ' backup object.
            Dim parentNode As TreeNode = Nothing
            Do
                parentNode = rootNode.Parent
                If parentNode Is Nothing Then
                    Exit Do
                End If
                rootNode = parentNode
            Loop
            ' lblKindFolder gets the root's original path; MakeListOfRestore and MakeDeleteList
            ' later read it to choose the source type.
            lblKindFolder.Text = GetRealPath(rootNode.Tag.ToString)
            ' Cleared before the search so flags from a previously selected root do not carry over
            ' when no setting matches.
            Me.chbMyShare.Checked = False
            Me.chbNetworkDrive.Checked = False
            ' The combo index moves up by one when a cloud entry exists, to index
            ' _SeparateSettingsPC.
            Dim indexBackupSet = If(_hasCloud, cmbSelBackupSet.SelectedIndex + 1, cmbSelBackupSet.SelectedIndex)

            ' The first setting whose BackupObject equals the root path, ignoring case, sets both
            ' check boxes and whether "restore to original place" is allowed.
            For ii As Int32 = 0 To _SeparateSettingsPC(indexBackupSet).tSetting.Count - 1
                If lblKindFolder.Text.ToLower = _SeparateSettingsPC(indexBackupSet).tSetting(ii).BackupObject.ToLower Then
                    '######自分のファイル共有はここ######
                    If _SeparateSettingsPC(indexBackupSet).tSetting(ii).myShare = True Then
                        Me.chbMyShare.Checked = True
                    End If
                    If _SeparateSettingsPC(indexBackupSet).tSetting(ii).isNetworkDrive = True Then
                        Me.chbNetworkDrive.Checked = True
                    End If
                    ' For such a setting, restoring to the original place is disabled and a
                    ' checked rdbRestoreSelect1 is switched to rdbRestoreSelect2.
                    If _SeparateSettingsPC(indexBackupSet).tSetting(ii).kindSfs > 0 Then
                        Me.rdbRestoreSelect1.Enabled = False 'SFSの場合は絶対元の場所にリストアさせない
                        If Me.rdbRestoreSelect1.Checked = True Then
                            Me.rdbRestoreSelect2.Checked = True 'SFSで元の場所指定なら一時フォルダに切り替える
                        End If
                    Else
                        Me.rdbRestoreSelect1.Enabled = True 'それ以外は元の場所へのリストア許可
                    End If
                    Exit For
                End If
            Next
            ' 2階層下までのディレクトリ構造を作成しTreeNodeに追加する。
            Call DispNodeUnderTwoHierarchy(e.Node, "", True)
            '右のリストビューにフォルダの直下のフォルダ・ファイルの情報を表示
            Call DispFileAndFolder(e.Node, Me.ListViewRestore)

            ' ##### 追加202112 BEG
            If lblKindFolder.Text.StartsWith("\\") Then
                rdbRestoreSelect1.Enabled = True
            End If
            ' ##### 追加202112 END

            '世代MAX表示
            If Not _isPushedMoveGen Then
                ' Each count is the highest two-digit generation folder for one source type, or -1
                ' when that type has none.
                Dim cntGenMax_LD As Int32 = -1
                Dim cntGenMax_NP As Int32 = -1
                Dim cntGenMax_SP As Int32 = -1
                ' SetBackupGeneration also writes lblMin and lblMax itself; the line after
                ' overwrites lblMax with the overall maximum.
                cntGenMax_LD = SetBackupGeneration(GetTargetBase(enmRX77SourceType.LD, cmbSelBackupSet.Text))
                cntGenMax_NP = SetBackupGeneration(GetTargetBase(enmRX77SourceType.NP, cmbSelBackupSet.Text))
                cntGenMax_SP = SetBackupGeneration(GetTargetBase(enmRX77SourceType.SP, cmbSelBackupSet.Text))

                ' With LD up to 03, NP none and SP up to 00, the maximum is Max(3, Max(-1, 0)) =
                ' 3.
                Me.lblMax.Text = Math.Max(cntGenMax_LD, Math.Max(cntGenMax_NP, cntGenMax_SP)).ToString
                ' All three at -1 means no generation folders; the range is then shown as 0.
                If Me.lblMax.Text = "-1" Then Me.lblMax.Text = "0"
                ' Clamps the current generation into the new range: lblCntGen 5 with a maximum of
                ' 3 becomes 3 and the label reads "3世代前".
                If CInt(Me.lblCntGen.Text) > CInt(Me.lblMax.Text) Then
                    Me.lblCntGen.Text = Me.lblMax.Text
                    Me.lblGeneration.Text = If(Me.lblCntGen.Text = "0", "最新", Me.lblCntGen.Text & "世代前")
                End If
                ' On the first selection all four buttons are disabled if any type has a
                ' generation, then Next and For are enabled when some type reaches 01; the
                ' older-direction buttons stay off because the current generation is 0.
                If _isFirstInit Then
                    '프로그램 시저후 1회만 수행
                    If cntGenMax_LD >= 0 Or cntGenMax_NP >= 0 Or cntGenMax_SP >= 0 Then
                        btnPrev.Enabled = False
                        btnRev.Enabled = False
                        btnNext.Enabled = False
                        btnFor.Enabled = False

                        If cntGenMax_LD >= 1 Or cntGenMax_NP >= 1 Or cntGenMax_SP >= 1 Then
                            btnNext.Enabled = True
                            btnFor.Enabled = True
                        End If
                    End If
                    _isFirstInit = False
                End If
            End If
            '=====追加20210908
            Me.btnSearch.Enabled = True
            '#############20210818 END
        Catch ex As Exception
            _AccessLog.WriteLog(
                AccessLog.AccessLog.enmLogKind.ERR, Now(),
                AccessLog.AccessLog.enmMessageLevel.ERR_STOP,
                MethodBase.GetCurrentMethod().DeclaringType.Name,
                MethodBase.GetCurrentMethod().Name,
                , , ,
                , ex.Message)
            ' Exceptions leave the handler as ApplicationException after logging.
            Throw New ApplicationException(ex.Message & vbCrLf & MethodBase.GetCurrentMethod().Name)
        Finally
            Me.Cursor = Cursors.Default
            Me.TreeViewRestore.Enabled = True
        End Try
    End Sub
    ''' <summary>
    '''     TreeView(TreeViewRestore)のマウス移動
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TreeViewRestore_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TreeViewRestore.MouseMove
        Try
            ' The node under the cursor; empty space is ignored.
            Dim oNode As TreeNode = Me.TreeViewRestore.GetNodeAt(e.X, e.Y)
            If oNode Is Nothing Then Exit Sub

            ' Only a change of sibling position resets the tooltip; switching Active off and on
            ' shows the new text.
            If oNode.Index <> _oldNodeIndex Then
                _oldNodeIndex = oNode.Index
                If Me.ToolTipForNode.Active Then
                    Me.ToolTipForNode.Active = False
                End If
                Me.ToolTipForNode.SetToolTip(Me.TreeViewRestore, oNode.ToolTipText)
                Me.ToolTipForNode.Active = True
            End If
        Catch ex As Exception
            _AccessLog.WriteLog(
                AccessLog.AccessLog.enmLogKind.ERR, Now(),
                AccessLog.AccessLog.enmMessageLevel.ERR_STOP,
                MethodBase.GetCurrentMethod().DeclaringType.Name,
                MethodBase.GetCurrentMethod().Name,
                , , ,
                , ex.Message)
        End Try
    End Sub

#End Region
#Region "リストアリスト処理"
    ''' <summary>
    '''     ListView(ListViewRestore)カラムのクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ListViewRestore_ColumnClick(sender As Object, e As System.Windows.Forms.ColumnClickEventArgs) Handles ListViewRestore.ColumnClick
        Try
            ' The first click sorts descending; after that each click alternates, whichever column
            ' was clicked.
            Select Case _ListViewSortOrder
                Case SortOrder.None
                    _ListViewSortOrder = SortOrder.Descending
                Case SortOrder.Ascending
                    _ListViewSortOrder = SortOrder.Descending
                Case SortOrder.Descending
                    _ListViewSortOrder = SortOrder.Ascending
            End Select
            ' Column 0 sorts as text, column 1 as a value, and every other column with the PATH
            ' comparison.
            Dim sortItem As enmSortItem = CommonVB.ListViewItemComparer.enmSortItem.PATH
            Select Case e.Column
                Case 0
                    sortItem = enmSortItem.STR
                Case 1
                    sortItem = enmSortItem.VALUE
            End Select
            ' Assigning the comparer sorts the items now; clearing it afterwards keeps that order
            ' and lets later AddRange calls keep insertion order.
            Me.ListViewRestore.ListViewItemSorter = New CommonVB.ListViewItemComparer(e.Column, _ListViewSortOrder, sortItem)
            Me.ListViewRestore.ListViewItemSorter = Nothing
        Catch ex As Exception
            _AccessLog.WriteLog(
                AccessLog.AccessLog.enmLogKind.ERR, Now(),
                AccessLog.AccessLog.enmMessageLevel.ERR_STOP,
                MethodBase.GetCurrentMethod().DeclaringType.Name,
                MethodBase.GetCurrentMethod().Name,
                , , ,
                , ex.Message)
            MessageBox.Show(Me, MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message,
                            TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    '''     ListView(ListViewRestore)マウスダウンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ListViewRestore_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ListViewRestore.MouseDown
        Try
            'ListView内の座標を取得
            _ListViewHitPoint = New Point(e.X, e.Y)
        Catch ex As Exception
            _AccessLog.WriteLog(
                AccessLog.AccessLog.enmLogKind.ERR, Now(),
                AccessLog.AccessLog.enmMessageLevel.ERR_STOP,
                MethodBase.GetCurrentMethod().DeclaringType.Name,
                MethodBase.GetCurrentMethod().Name,
                , , ,
                , ex.Message)
            MessageBox.Show(Me, MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message,
                            TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    '''     ListView(ListViewRestore)ダブルクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ListViewRestore_DoubleClick(sender As Object, e As System.EventArgs) Handles ListViewRestore.DoubleClick
        Try
            ' Hit-tests the point of the last mouse-down, since the double-click has no position
            ' of its own.
            Dim info As ListViewHitTestInfo = Me.ListViewRestore.HitTest(_ListViewHitPoint)
            '範囲外なら終了。
            If info.Item Is Nothing Then Exit Sub
            If info.Item.Index < 0 Or info.Item.Index >= Me.ListViewRestore.Items.Count Then Exit Sub
            ' Only folders carry a Tag, so double-clicking a file does nothing.
            If Me.ListViewRestore.Items(info.Item.Index).Tag Is Nothing Then Exit Sub
            ' Expanding first makes AfterExpand rebuild the children from disk before one is
            ' picked.
            Dim selNode As TreeNode = Me.TreeViewRestore.SelectedNode
            selNode.Expand()
            selNode.EnsureVisible()
            ' List row N selects tree child N, which holds while the list shows folders first in
            ' the same GetDirectories order the tree uses; selecting it raises AfterSelect, which
            ' lists that folder.
            If selNode.Nodes.Count > 0 Then
                Me.TreeViewRestore.SelectedNode = selNode.Nodes(info.Item.Index)
            End If
        Catch ex As Exception
            _AccessLog.WriteLog(
                AccessLog.AccessLog.enmLogKind.ERR, Now(),
                AccessLog.AccessLog.enmMessageLevel.ERR_STOP,
                MethodBase.GetCurrentMethod().DeclaringType.Name,
                MethodBase.GetCurrentMethod().Name,
                , , ,
                , ex.Message)
            MessageBox.Show(Me, MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message,
                            TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#Region "ボタン押し処理"
    ''' <summary>
    '''     Treeビューモードボタン"<<",">>",">","<"押し処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnRevPrevNextFor_Click(sender As Object, e As System.EventArgs) Handles btnFor.Click, btnNext.Click, btnPrev.Click, btnRev.Click
        Try
            ' Makes the AfterSelect raised by the rebuild below skip its generation recount.
            _isPushedMoveGen = True
            Select Case True
                ' The pair for the direction just used gets tab indexes 0 and 1 and the other pair
                ' 2 and 3.
                Case sender Is btnRev, sender Is btnPrev
                    btnNext.TabIndex = 2
                    btnFor.TabIndex = 3
                    btnRev.TabIndex = 0
                    btnPrev.TabIndex = 1
                Case sender Is btnNext, sender Is btnFor
                    btnNext.TabIndex = 0
                    btnFor.TabIndex = 1
                    btnRev.TabIndex = 2
                    btnPrev.TabIndex = 3
            End Select

            ' With nothing selected the generation still changes; no node is reselected
            ' afterwards.
            If Me.TreeViewRestore.SelectedNode Is Nothing Then
                '2021.08.30 追加
                'Treeの選択がなしの状態で「＜<」や「＞＞」を押されたなら「選択なし」で処理を進める
            Else
                '選択があれば選択されているものを記録する
                _selectedNode = CType(Me.TreeViewRestore.SelectedNode.Clone, TreeNode)
            End If

            'begin-for モード切替時にTreeの拡張ノードが引き継がれる様に修正20210830
            'Treeリセットの前に現在のノードツリーを保存する
            Me.TreeViewSave.Nodes.Clear()
            For Each node As TreeNode In Me.TreeViewRestore.Nodes
                Dim cpyNode = CType(node.Clone, TreeNode)
                Me.TreeViewSave.Nodes.Add(cpyNode)
            Next
            ' Copies the live tree's expanded state onto the saved clones, since the later restore
            ' reads IsExpanded from TreeViewSave.
            Call ExpandTreeNodes(Me.TreeViewRestore, Me.TreeViewSave)

            Dim minGen As Int32
            Dim maxGen As Int32
            Dim nowGen As Int32
            ' The range and current generation are held as label text; with no generations lblMin
            ' and lblMax read "-1".
            minGen = CInt(Me.lblMin.Text)
            maxGen = CInt(Me.lblMax.Text)
            nowGen = CInt(Me.lblCntGen.Text)
            Select Case True
                ' With min 0 and now 1, Prev gives 0 and disables Prev/Rev; Next/For become usable
                ' again.
                Case sender Is btnPrev '新しい方に移動すると古い世代に切り替わる
                    If nowGen > minGen Then
                        nowGen -= 1
                        If nowGen <= minGen Then
                            Me.btnPrev.Enabled = False
                            Me.btnRev.Enabled = False
                        End If
                        Me.btnNext.Enabled = True
                        Me.btnFor.Enabled = True
                    End If
                ' Rev jumps straight to generation 0.
                Case sender Is btnRev
                    nowGen = 0
                    Me.btnPrev.Enabled = False
                    Me.btnRev.Enabled = False
                    Me.btnNext.Enabled = True
                    Me.btnFor.Enabled = True

                ' With max 3 and now 2, Next gives 3, disables Next/For and enables Prev/Rev.
                Case sender Is btnNext
                    If nowGen < maxGen Then
                        nowGen += 1
                        If nowGen >= maxGen Then
                            Me.btnNext.Enabled = False
                            Me.btnFor.Enabled = False
                        End If
                        Me.btnPrev.Enabled = True
                        Me.btnRev.Enabled = True
                    End If
                ' For jumps straight to the highest generation.
                Case sender Is btnFor
                    nowGen = maxGen
                    Me.btnNext.Enabled = False
                    Me.btnFor.Enabled = False
                    Me.btnPrev.Enabled = True
                    Me.btnRev.Enabled = True
            End Select

            ' Must be set before DispTreeView, whose Tags embed GetGenerationString, which parses
            ' lblGeneration.
            lblCntGen.Text = nowGen.ToString
            Me.lblGeneration.Text = If(Me.lblCntGen.Text = "0", "最新", Me.lblCntGen.Text & "世代前")
            '' Treeビューモードの場合
            Call DispTreeView(Me.TreeViewRestore)

            'begin-for　モード切替時にTreeの拡張ノードが引き継がれる様に修正20210830
            Call ExpandTreeNodes(Me.TreeViewSave, Me.TreeViewRestore)

            ' Node Names are built from folder names only, so the same folder has the same key in
            ' every generation.
            If _selectedNode IsNot Nothing Then
                Dim nodes = Me.TreeViewRestore.Nodes.Find(_selectedNode.Name, True)
                ' Reselects only a unique, visible match, which raises AfterSelect and lists that
                ' folder; a folder absent in this generation leaves the list cleared.
                If nodes IsNot Nothing AndAlso nodes.Length = 1 Then
                    If nodes(0).IsVisible Then
                        Me.TreeViewRestore.SelectedNode = nodes(0)
                    Else
                        Me.ListViewRestore.Items.Clear()
                    End If
                Else
                    Me.ListViewRestore.Items.Clear()
                End If
            End If
            ' Lays out the tree again after the nodes were rebuilt, expanded and reselected.
            Me.TreeViewRestore.PerformLayout()
            '#############20210818 END

            _isPushedMoveGen = False
        Catch ex As Exception
            _AccessLog.WriteLog(
                AccessLog.AccessLog.enmLogKind.ERR, Now(),
                AccessLog.AccessLog.enmMessageLevel.ERR_STOP,
                MethodBase.GetCurrentMethod().DeclaringType.Name,
                MethodBase.GetCurrentMethod().Name,
                , , ,
                , ex.Message)
            MessageBox.Show(Me, MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message,
                            TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    '''     2つのTreeViewの同名のノードをチェックし、開かれているものは開く
    ''' </summary>
    ''' <param name="treeViewSrc"></param>
    ''' <param name="treeViewDst"></param>
    ''' <remarks></remarks>
    Private Sub ExpandTreeNodes(treeViewSrc As TreeView, treeViewDst As TreeView)
        Try
            ' Only roots are matched here, searching the destination's top level; deeper levels
            ' are handled by ExpandNodes.
            For Each nodeSave As TreeNode In treeViewSrc.Nodes
                If nodeSave.IsExpanded Then
                    ' A root key that is missing or appears more than once is skipped.
                    Dim node() As TreeNode = treeViewDst.Nodes.Find(nodeSave.Name, False)
                    If node Is Nothing Then Continue For
                    If node.Length <> 1 Then Continue For

                    ' Expanding before recursing lets AfterExpand load this node's children, which
                    ' the recursion then searches for.
                    node(0).Expand()
                    ExpandNodes(nodeSave, treeViewDst)
                End If
            Next
        Catch ex As Exception
            _AccessLog.WriteLog(
                AccessLog.AccessLog.enmLogKind.ERR, Now(),
                AccessLog.AccessLog.enmMessageLevel.ERR_STOP,
                MethodBase.GetCurrentMethod().DeclaringType.Name,
                MethodBase.GetCurrentMethod().Name,
                , , ,
                , ex.Message)
            MessageBox.Show(Me, MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message,
                            TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    '''     再帰的に呼ばれるメソッド
    ''' </summary>
    ''' <param name="rootNode"></param>
    ''' <param name="treeViewDst"></param>
    ''' <remarks></remarks>
    Private Sub ExpandNodes(rootNode As TreeNode, treeViewDst As TreeView)
        Try
            ' Depth-first over the saved subtree, visiting only expanded nodes.
            For Each nodeSave As TreeNode In rootNode.Nodes
                If nodeSave.IsExpanded Then
                    ' Searches the whole destination tree by key; keys are full name paths, so a
                    ' match is expected at the same depth.
                    Dim node() As TreeNode = treeViewDst.Nodes.Find(nodeSave.Name, True)
                    If node Is Nothing Then Continue For
                    If node.Length <> 1 Then Continue For

                    node(0).Expand()
                    ExpandNodes(nodeSave, treeViewDst)
                End If
            Next
        Catch ex As Exception
            _AccessLog.WriteLog(
                AccessLog.AccessLog.enmLogKind.ERR, Now(),
                AccessLog.AccessLog.enmMessageLevel.ERR_STOP,
                MethodBase.GetCurrentMethod().DeclaringType.Name,
                MethodBase.GetCurrentMethod().Name,
                , , ,
                , ex.Message)
            MessageBox.Show(Me, MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message,
                            TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    '''     検索ボタン"検索"押し処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        Try

            ' Same cloud-shifted index as the other handlers.
            Dim indexBackupSet = If(_hasCloud, cmbSelBackupSet.SelectedIndex + 1, cmbSelBackupSet.SelectedIndex)

            ' Passes both the PC-side settings for the selected set and the backup-side
            ' _SeparateSettings(0), along with the shared icon list and extension list.
            _frmSearch = New frmSearch(_LogPath, _SettingMainPC, _SeparateSettingsPC(indexBackupSet), _SettingMain, _SeparateSettings(0), _onedayPassword, _mode, _isDomain,
                                       ImageListForIcon, _listExt)
            With _frmSearch
                .SetSettingPath = _SetPath
                .SetBackupPath = cmbSelBackupSet.Text 'バックアップ先をセットする
                .SetMainIndex = indexBackupSet
                ' Both values come from the selected node's root; with no node selected the call
                ' throws and the catch below shows the error.
                .SetSubIndex = GetIndexSetting(GetRootNodeText(Me.TreeViewRestore.SelectedNode))
                .SetStartPath = GetRootNodeText(Me.TreeViewRestore.SelectedNode)
                ' Modal; the form is disposed as soon as it closes.
                .ShowDialog(Me)
                .Dispose()
            End With
        Catch ex As Exception
            _AccessLog.WriteLog(
                AccessLog.AccessLog.enmLogKind.ERR, Now(),
                AccessLog.AccessLog.enmMessageLevel.ERR_STOP,
                MethodBase.GetCurrentMethod().DeclaringType.Name,
                MethodBase.GetCurrentMethod().Name,
                , , ,
                , ex.Message)
            MessageBox.Show(Me, MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message,
                            TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    '''     「上位フォルダ」ボタン(btnUpperFolder)押し処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnUpperFolder_Click(sender As Object, e As System.EventArgs) Handles btnUpperFolder.Click
        Try
            'TreeViewで選択されているノード取得
            Dim selNode As TreeNode = Me.TreeViewRestore.SelectedNode
            '選択が無ければ終了。
            If selNode Is Nothing Then Exit Sub

            ' A root node has no parent, so nothing changes; otherwise selecting the parent raises
            ' AfterSelect and refreshes the list.
            Dim parentNode As TreeNode = selNode.Parent
            If parentNode Is Nothing Then Exit Sub
            Me.TreeViewRestore.SelectedNode = parentNode
        Catch ex As Exception
            _AccessLog.WriteLog(
                AccessLog.AccessLog.enmLogKind.ERR, Now(),
                AccessLog.AccessLog.enmMessageLevel.ERR_STOP,
                MethodBase.GetCurrentMethod().DeclaringType.Name,
                MethodBase.GetCurrentMethod().Name,
                , , ,
                , ex.Message)
            MessageBox.Show(Me, MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message,
                            TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    '''     「全選択、全解除」ボタン押し処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSelectAllNone_Click(sender As Object, e As EventArgs) Handles btnSelectNone.Click, btnSelectAll.Click
        Dim lvTmp As ListView = Nothing
        Dim isCh As Boolean
        Try
            lvTmp = New ListView
            Select Case True
                ' SelectAll checks and SelectNone unchecks every row in the list.
                Case sender Is btnSelectAll
                    isCh = True
                Case sender Is btnSelectNone
                    isCh = False
            End Select
            ' Works directly on ListViewRestore.
            lvTmp = Me.ListViewRestore
            For Each tmpItemRo As ListViewItem In lvTmp.Items
                tmpItemRo.Checked = isCh
            Next

        Catch ex As Exception
            _AccessLog.WriteLog(
                AccessLog.AccessLog.enmLogKind.ERR, Now(),
                AccessLog.AccessLog.enmMessageLevel.ERR_STOP,
                MethodBase.GetCurrentMethod().DeclaringType.Name,
                MethodBase.GetCurrentMethod().Name,
                , , ,
                , ex.Message)
            MessageBox.Show(Me, MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message,
                            TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    '''     「元の場所に戻す」「一時フォルダに戻す」ラジオボタン(rdbRestoreSelect1,rdbRestoreSelect2)押し処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub rdbRestoreSelect_CheckedChanged(sender As Object, e As EventArgs) Handles rdbRestoreSelect1.CheckedChanged, rdbRestoreSelect2.CheckedChanged
        Try
            ' Both radio buttons raise CheckedChanged on a switch; the Checked tests ignore the
            ' one being unchecked, so each switch is handled once.
            Select Case True
                ' Restoring to the original place needs no target, so the path box and its browse
                ' button are disabled.
                Case sender Is rdbRestoreSelect1 AndAlso rdbRestoreSelect1.Checked '元に戻す
                    Me.txtRestoreFolderPath.Enabled = False
                    Me.btnRestoreOpenFolder.Enabled = False
                Case sender Is rdbRestoreSelect2 AndAlso rdbRestoreSelect2.Checked '一時フォルダにリストア
                    Me.txtRestoreFolderPath.Enabled = True
                    Me.btnRestoreOpenFolder.Enabled = True
            End Select
        Catch ex As Exception
            _AccessLog.WriteLog(
                AccessLog.AccessLog.enmLogKind.ERR, Now(),
                AccessLog.AccessLog.enmMessageLevel.ERR_STOP,
                MethodBase.GetCurrentMethod().DeclaringType.Name,
                MethodBase.GetCurrentMethod().Name,
                , , ,
                , ex.Message)
            MessageBox.Show(Me, MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message,
                            TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    '''     「参照」ボタン(btnRestoreOpenFolder)押し処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnRestoreOpenFolder_Click(sender As Object, e As System.EventArgs) Handles btnRestoreOpenFolder.Click
        Try
            'フォルダ選択ダイアログを表示する
            Dim fbd As New FolderBrowserDialog()
            fbd.Description = "リストア先フォルダを指定してください。"
            fbd.RootFolder = Environment.SpecialFolder.MyComputer
            ' The chosen folder gets RESTORE_RI\<today as yyyyMMdd> appended, the same shape as
            ' Init's default; cancelling keeps the previous text.
            If fbd.ShowDialog(Me) = DialogResult.OK Then
                Me.txtRestoreFolderPath.Text = IO.Path.Combine(fbd.SelectedPath, RESTORE_RI & "\" & Now.ToString("yyyyMMdd"))
            End If
            fbd.Dispose()
        Catch ex As Exception
            _AccessLog.WriteLog(
                AccessLog.AccessLog.enmLogKind.ERR, Now(),
                AccessLog.AccessLog.enmMessageLevel.ERR_STOP,
                MethodBase.GetCurrentMethod().DeclaringType.Name,
                MethodBase.GetCurrentMethod().Name,
                , , ,
                , ex.Message)
            MessageBox.Show(Me, MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message,
                            TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    '''     「実行」ボタン(btnDoDelete,btnDoRestore)押し処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDoAction_Click(sender As Object, e As System.EventArgs) Handles btnDoRestore.Click, btnDoDelete.Click
        Dim isChecked As Boolean
        Try
            isChecked = False
            ' Stops at the first checked row; at least one is needed for either action.
            For Each tmpItem As ListViewItem In Me.ListViewRestore.Items
                If tmpItem.Checked Then
                    isChecked = True
                    Exit For
                End If
            Next
            '一個もチェックが無ければ終了。
            If Not isChecked Then
                MessageBox.Show(Me, "選択チェックが入っていません。", TITLE_ATTENTION, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            Select Case True
                Case sender Is btnDoRestore
                    ' Restoring to another folder needs a non-empty target path.
                    If rdbRestoreSelect2.Checked AndAlso txtRestoreFolderPath.Text = "" Then
                        MessageBox.Show(Me, "任意フォルダが指定されていません。", TITLE_ATTENTION, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                    ' Index of the setting that matches the selected node's root path; -1 stops
                    ' the restore with a message box.
                    Dim indexSet As Int32 = GetIndexSetting(GetRootNodeText(Me.TreeViewRestore.SelectedNode))
                    If indexSet < 0 Then
                        MsgBox("Logical error occurred")
                        Exit Sub
                    End If
                    'destパス先の取得
                    Dim backupFolder As String = IO.Path.Combine(IO.Path.Combine(AddFolderSlash(cmbSelBackupSet.Text), "RI"), "$AFS")
                    'メディア存在チェック
                    Dim indexBackupSet = If(_hasCloud, cmbSelBackupSet.SelectedIndex + 1, cmbSelBackupSet.SelectedIndex)
                    ' DoCheckMedia can stop the restore by returning False.
                    Dim ret As Boolean = modRestore.DoCheckMedia(_mode, _SetPath, backupFolder, _SettingMainPC, _SeparateSettingsPC(indexBackupSet), _SettingMain, _SeparateSettings(0), indexSet, _onedayPassword)
                    If Not ret Then Exit Sub
                    If MessageBox.Show(Me, "リストアを実行しますか？", TITLE_CONFIRM, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.Cancel Then Exit Sub
                    'リストアリスト作成
                    Dim list As New clsListForRestoreOrDelete
                    Dim retMK As modRestore.enmRetMakeList = enmRetMakeList.NG
                    Dim cntDG As Int64 = 0
                    Dim cntDL As Int64 = 0
                    ' The main index is the combo text's position among _SettingMain's
                    ' destinations (ignoring case, -1 if none); the source folder is the selected
                    ' node's Tag and the list is built from the checked rows.
                    retMK = MakeListOfRestore(
                          GetMainIndex(_SettingMain, Me.cmbSelBackupSet.Text),
                          _SeparateSettingsPC(indexBackupSet).tSetting(indexSet).logPrefix,
                          Me.rdbRestoreSelect2.Checked,
                          Me.TreeViewRestore.SelectedNode.Tag.ToString,
                          Me.txtRestoreFolderPath.Text,
                          ListViewRestore,
                          list.list, cntDG, cntDL)
                    ' Cancel and error end silently; MakeListOfRestore has already logged an
                    ' error.
                    If retMK = enmRetMakeList.CANCEL Or retMK = enmRetMakeList.NG Then
                        If list IsNot Nothing Then list.Dispose()
                        Exit Sub
                    ElseIf retMK = enmRetMakeList.NOSHARE Then
                        MessageBox.Show(Me, "リストア先の共有フォルダが存在しません。", TITLE_ATTENTION, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        If list IsNot Nothing Then list.Dispose()
                        Exit Sub
                    End If
                    ' The list can be empty when no checked row exists on disk any more.
                    If list Is Nothing OrElse list.list.Count = 0 Then
                        MessageBox.Show(Me, "リストアできるものがありません。", TITLE_ATTENTION, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        If list IsNot Nothing Then list.Dispose()
                        Exit Sub
                    End If
                    ' The log text differs by mode; both use the ERR kind with INFO level.
                    Select Case _mode
                        Case enmModeRestore.AirBack
                            Call _AccessLog.WriteLog(
                                AccessLog.AccessLog.enmLogKind.ERR, Now(),
                                AccessLog.AccessLog.enmMessageLevel.INFO,
                                MethodBase.GetCurrentMethod().DeclaringType.Name,
                                MethodBase.GetCurrentMethod().Name,
                                , , ,
                                , ("リストア実行"))
                        Case enmModeRestore.AirBackRestore
                            Call _AccessLog.WriteLog(
                                AccessLog.AccessLog.enmLogKind.ERR, Now(),
                                AccessLog.AccessLog.enmMessageLevel.INFO,
                                MethodBase.GetCurrentMethod().DeclaringType.Name,
                                MethodBase.GetCurrentMethod().Name,
                                , , ,
                                , ("AirBackRestoreによるリストア実行"))
                    End Select

                    ' A restore passes _SeparateSettings(0) in both modes, unlike the delete
                    ' branch below.
                    _RestoreOrDelete = New RestoreOrDelete(_mode, _SeparateSettings(0), Nothing)
                    If _RestoreOrDelete Is Nothing Then
                        MessageBox.Show("_RestoreOrDelete is Nothing!!!")
                        Exit Sub
                    End If
                    ' Called before DoAction starts the restore.
                    WaitAgentForRestore()
                    With _RestoreOrDelete
                        'Mainスレッドを動作させる
                        .DoAction(_LogPath, _isDomain, False, RestoreOrDelete.enmActModeUI.RESTORE, list.list,
                                  Me.ParentForm, Me.cmbSelBackupSet.Text, _SeparateSettingsPC(indexBackupSet).tSetting(indexSet),
                                  cntDG, cntDL, rdbRestoreSelect1.Checked, False, False, False, False)
                    End With
                    ' Raised after DoAction returns and before the object and list are disposed.
                    RaiseEvent SendRSE()
                    If _RestoreOrDelete IsNot Nothing Then
                        _RestoreOrDelete.Dispose()
                    End If
                    If list IsNot Nothing Then list.Dispose()
                Case sender Is btnDoDelete
                    ' Yes includes read-only items, Ignore excludes them, Cancel stops; any other
                    ' result continues with read-only items excluded.
                    Dim dlgDel As New dlgDeleteReadonly
                    Dim isReadonlyDelete As Boolean = False
                    Select Case dlgDel.ShowDialog(Me)
                        Case DialogResult.Yes
                            isReadonlyDelete = True
                        Case DialogResult.Ignore
                            isReadonlyDelete = False
                        Case DialogResult.Cancel
                            Exit Sub
                    End Select
                    dlgDel.Dispose()
                    '削除リストを作成
                    Dim list As New clsListForRestoreOrDelete
                    Dim retMK As modRestore.enmRetMakeList = enmRetMakeList.NG
                    Dim cntDG As Int64 = 0
                    Dim cntDL As Int64 = 0
                    ' The node's Tag is the folder whose checked rows are collected.
                    retMK = MakeDeleteList(Me.TreeViewRestore.SelectedNode.Tag.ToString, ListViewRestore, list.list, cntDG, cntDL)
                    ' Cancel and error end without a message.
                    If retMK = enmRetMakeList.CANCEL Or retMK = enmRetMakeList.NG Then
                        Exit Sub
                    End If
                    If list Is Nothing OrElse list.list.Count = 0 Then
                        MessageBox.Show(Me, "削除できるものがありません。", TITLE_ATTENTION, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                    Call _AccessLog.WriteLog(
                        AccessLog.AccessLog.enmLogKind.ERR, Now(),
                        AccessLog.AccessLog.enmMessageLevel.INFO,
                        MethodBase.GetCurrentMethod().DeclaringType.Name,
                        MethodBase.GetCurrentMethod().Name,
                        , , ,
                        , ("ノーマル削除実行"))

                    ' =====修正20210903
                    Dim indexBackupSet = If(_hasCloud, cmbSelBackupSet.SelectedIndex + 1, cmbSelBackupSet.SelectedIndex)
                    ' In AirBack mode the PC-side setting of the selected set is passed; in
                    ' AirBackRestore mode the backup-side one.
                    Select Case _mode
                        Case enmModeRestore.AirBack
                            _RestoreOrDelete = New RestoreOrDelete(_mode, _SeparateSettingsPC(indexBackupSet), Nothing)
                        Case enmModeRestore.AirBackRestore
                            _RestoreOrDelete = New RestoreOrDelete(_mode, _SeparateSettings(0), Nothing)
                    End Select
                    ' =====修正20210903END
                    Dim indexSet = 0
                    'Mainスレッドを動作させる
                    With _RestoreOrDelete
                        ' The domain flag is False and the third-to-last flag True here; the
                        ' read-only choice from the dialog follows it.
                        .DoAction(_LogPath, False, False, RestoreOrDelete.enmActModeUI.DELETE, list.list,
                                  Me.ParentForm, Me.cmbSelBackupSet.Text, _SeparateSettingsPC(indexBackupSet).tSetting(indexSet),
                                  cntDG, cntDL, True, isReadonlyDelete, False, False, False)
                    End With
                    If _RestoreOrDelete IsNot Nothing Then
                        _RestoreOrDelete.Dispose()
                    End If
                    If list IsNot Nothing Then list.Dispose()
                    '右のリストビューにフォルダの直下のフォルダ・ファイルの情報を表示
                    Call DispFileAndFolder(Me.TreeViewRestore.SelectedNode, Me.ListViewRestore)
                    'ノードの選択し直し（Expand情報維持のため）
                    Dim nodeTmp As TreeNode = Me.TreeViewRestore.SelectedNode
                    ' Re-assigning the same node raises no event, so selection is cleared first to
                    ' make AfterSelect run again; the collapse and optional expand then rebuild
                    ' the children through AfterExpand while keeping the expanded state.
                    Dim bExpand As Boolean = Me.TreeViewRestore.SelectedNode.IsExpanded
                    Me.TreeViewRestore.SelectedNode = Nothing
                    Me.TreeViewRestore.SelectedNode = nodeTmp
                    Me.TreeViewRestore.SelectedNode.Collapse()
                    If bExpand Then Me.TreeViewRestore.SelectedNode.Expand()
                    Call _AccessLog.WriteLog(
                        AccessLog.AccessLog.enmLogKind.ERR, Now(),
                        AccessLog.AccessLog.enmMessageLevel.INFO,
                        MethodBase.GetCurrentMethod().DeclaringType.Name,
                        MethodBase.GetCurrentMethod().Name,
                        , , ,
                        , ("削除実行されました。"))
            End Select
        Catch ex As Exception
            _AccessLog.WriteLog(
                AccessLog.AccessLog.enmLogKind.ERR, Now(),
                AccessLog.AccessLog.enmMessageLevel.ERR_STOP,
                MethodBase.GetCurrentMethod().DeclaringType.Name,
                MethodBase.GetCurrentMethod().Name,
                , , ,
                , ex.Message)
            MessageBox.Show(Me, MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message,
                            TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#Region "フォルダ・ファイル・MainIndex・subIndex・StartPath取得()"
    ''' <summary>
    '''     該当バックアップフォルダに対するメインインデックスを取得する
    ''' </summary>
    ''' <param name="tSettingMain"></param>
    ''' <param name="pathBackup"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetMainIndex(tSettingMain As clsSettingMain, pathBackup As String) As Int32
        Try
            ' Case-insensitive comparison with each destination; the first match wins and -1 means
            ' none.
            For ii As Int32 = 0 To tSettingMain.tSeparateFile.Count - 1
                If tSettingMain.tSeparateFile(ii).Dst.ToLower = pathBackup.ToLower Then Return ii
            Next
            Return -1
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & MethodBase.GetCurrentMethod().Name)
        End Try
    End Function
    ''' <summary>
    '''     2階層下までのフォルダツリーをTreeNodeに追加する
    ''' </summary>
    ''' <param name="nodeTop"></param>
    ''' <param name="sharePoint"></param>
    ''' <param name="isSameView"></param>
    ''' <remarks></remarks>
    Private Sub DispNodeUnderTwoHierarchy(ByVal nodeTop As TreeNode, Optional ByVal sharePoint As String = "", Optional isSameView As Boolean = False)
        ' Holds the last path read, so an error log can name it.
        Dim strTmp As String = ""
        Try
            Dim tmpNode As TreeNode = nodeTop
            '##########Expand記録############
            Dim listExpand() As typNodeExpand = Nothing
            ' The children are about to be cleared, so their expanded flags are recorded by Name
            ' first; only the isSameView call from AfterSelect asks for this.
            If isSameView Then       '世代変更の場合
                ReDim listExpand(tmpNode.Nodes.Count - 1)
                For ii As Int32 = 0 To tmpNode.Nodes.Count - 1
                    listExpand(ii).isExpand = tmpNode.Nodes(ii).IsExpanded
                    listExpand(ii).path = tmpNode.Nodes(ii).Name
                Next
            End If
            '################################
            tmpNode.Nodes.Clear()
            ' Nodes with an empty Tag get no children.
            If nodeTop.Tag.ToString = "" Then Exit Sub

            strTmp = nodeTop.Tag.ToString
            '''' フォルダツリー作成処理　１階層下 ''''
            Dim di1 As New DirectoryInfo(AddFolderSlash(nodeTop.Tag.ToString)) '対象フォルダの情報を取得する
            Dim nodeKey As String
            ' A missing folder leaves the node with no children.
            If Not di1.Exists Then Exit Sub '対象フォルダが存在しない場合。
            For Each didSub As DirectoryInfo In di1.GetDirectories() '対象フォルダのサブフォルダ全部取得して1つずつ処理
                strTmp = didSub.FullName
                ' Keys chain the node names, e.g. root "C:\" and folder "Data" give "C:\\Data";
                ' names never contain the generation, which lets a rebuilt tree be matched by key.
                nodeKey = nodeTop.Name & "\" & didSub.Name
                ' Each first-level folder gets image 2 and its full path as Tag.
                tmpNode.Nodes.Add(nodeKey, didSub.Name) '見つけたフォルダ追加
                tmpNode.Nodes(tmpNode.Nodes.Count - 1).ImageIndex = 2
                tmpNode.Nodes(tmpNode.Nodes.Count - 1).SelectedImageIndex = 2
                tmpNode.Nodes(tmpNode.Nodes.Count - 1).Tag = didSub.FullName
                tmpNode.Nodes(tmpNode.Nodes.Count - 1).Nodes.Clear()
                '''' フォルダツリー作成処理  ２階層下 ''''
                Try
                    ' Second-level folders are added without children of their own; they only make
                    ' the expand glyph appear, and their contents load when they are expanded.
                    Dim di2 As New DirectoryInfo(AddFolderSlash(didSub.FullName)) '１階層下フォルダ内のサブフォルダの情報を取得する
                    If di2.Exists Then '対象フォルダが存在する場合。
                        For Each didSubSub As DirectoryInfo In di2.GetDirectories() '取得したフォルダのサブフォルダ全部取得して1つずつ処理
                            tmpNode.Nodes(tmpNode.Nodes.Count - 1).Nodes.Add(nodeKey & "\" & didSubSub.Name, didSubSub.Name)
                            tmpNode.Nodes(tmpNode.Nodes.Count - 1).Nodes(tmpNode.Nodes(tmpNode.Nodes.Count - 1).Nodes.Count - 1).ImageIndex = 2
                            tmpNode.Nodes(tmpNode.Nodes.Count - 1).Nodes(tmpNode.Nodes(tmpNode.Nodes.Count - 1).Nodes.Count - 1).SelectedImageIndex = 2
                            tmpNode.Nodes(tmpNode.Nodes.Count - 1).Nodes(tmpNode.Nodes(tmpNode.Nodes.Count - 1).Nodes.Count - 1).Tag = didSubSub.FullName
                            tmpNode.Nodes(tmpNode.Nodes.Count - 1).Nodes(tmpNode.Nodes(tmpNode.Nodes.Count - 1).Nodes.Count - 1).Nodes.Clear()
                        Next
                    End If
                    '２階層下のアクセス権が無い場合は下位は作らない。。。sharepointかもしれないので。
                Catch uax As UnauthorizedAccessException
                    '何もしない
                End Try
                ' A child that was expanded before the rebuild is expanded again, which raises
                ' AfterExpand and loads its own two levels.
                If isSameView AndAlso listExpand IsNot Nothing Then
                    For jj As Int32 = 0 To listExpand.Length - 1
                        If listExpand(jj).path = tmpNode.Nodes(tmpNode.Nodes.Count - 1).Name AndAlso
                            listExpand(jj).isExpand Then
                            tmpNode.Nodes(tmpNode.Nodes.Count - 1).Expand()
                        End If
                    Next
                End If

            Next
            tmpNode = Nothing
        Catch uax As UnauthorizedAccessException
        Catch ex As Exception
            _AccessLog.WriteLog(
                AccessLog.AccessLog.enmLogKind.ERR, Now(),
                AccessLog.AccessLog.enmMessageLevel.ERR_STOP,
                MethodBase.GetCurrentMethod().DeclaringType.Name,
                MethodBase.GetCurrentMethod().Name,
                , , ,
                , ex.Message & ":" & strTmp)
        End Try
    End Sub
    ''' <summary>
    '''     指定されたTreeNodeのフルパスを持つ場所に対するフォルダとファイルをListViewにリストアップする
    ''' </summary>
    ''' <param name="selectedNode"></param>
    ''' <param name="ListViewTmp"></param>
    ''' <param name="startPath"></param>
    ''' <remarks></remarks>
    Private Sub DispFileAndFolder(selectedNode As System.Windows.Forms.TreeNode, ByRef ListViewTmp As ListView, Optional startPath As String = "")
        Dim dispItems() As ListViewItem
        Try
            ' Cleared first so a missing or empty folder shows an empty list.
            ListViewTmp.Items.Clear()
            Dim di As New DirectoryInfo(AddFolderSlash(selectedNode.Tag.ToString))
            If Not di.Exists Then Exit Sub
            If di.GetDirectories.Length = 0 And di.GetFiles.Length = 0 Then
                ListViewTmp.Items.Clear()
                Exit Sub
            End If
            Dim cntDisp As Int32 = 0
            Dim listHandle As New List(Of IntPtr)
            Dim cntErr As Int32 = 0
            ' Sized for every entry; excluded or failed entries leave unused slots that are
            ' trimmed later. GetDirectories and GetFiles read the disk again on each call.
            ReDim dispItems(di.GetDirectories.Length + di.GetFiles.Length - 1)
            'ディレクトリをcntDispへ
            For Each diItem As DirectoryInfo In di.GetDirectories
                'Exceptリストにあれば対象外
                For Each strExcept As String In _SettingMain.ExceptFolder
                    If strExcept.ToLower = diItem.Name.ToLower Then
                        cntErr += 1
                        ' Jumps to the outer loop's Next, skipping this folder without adding a
                        ' row.
                        GoTo CONTINUE_NEXT
                    End If
                Next
                If Not AddItemToListView2(False, diItem.FullName, diItem.LastWriteTime, dispItems, ImageListForIcon, listHandle, cntDisp) Then
                    '追加できない場合
                    cntErr += 1
                End If
                ' Stops adding once the array is full, which guards against the folder gaining
                ' entries between the counting and this loop.
                If cntDisp >= dispItems.Length Then GoTo FORMATTING_LIST
CONTINUE_NEXT:
            Next
            'ファイルをcntDispへ
            For Each diItem As FileInfo In di.GetFiles
                ' A file is skipped when the folder path, "\" and name together exceed 260
                ' characters: a 250-character folder with a 10-character name gives 261 and no
                ' row, without counting as an error.
                If (di.FullName & "\" & diItem.Name).Length > 260 Then Continue For
                If Not AddItemToListView2(False, diItem.FullName, diItem.LastWriteTime, dispItems, ImageListForIcon, listHandle, cntDisp) Then
                    '追加できない場合
                    cntErr += 1
                End If
                ' Same bound as for folders.
                If cntDisp >= dispItems.Length Then Exit For
            Next
FORMATTING_LIST:

            'Resizeが必要なら実行
            If Not dispItems.Length = cntDisp Then
                ' With 10 slots and 2 excluded folders, the array becomes 8 long.
                Array.Resize(dispItems, cntDisp)
            End If

            ' BeginUpdate/EndUpdate add all rows in one redraw.
            If dispItems IsNot Nothing AndAlso dispItems.Length > 0 Then
                ListViewTmp.BeginUpdate()
                ListViewTmp.Items.Clear()
                ListViewTmp.Items.AddRange(dispItems)
                ListViewTmp.EndUpdate()
            End If
            dispItems = Nothing
        Catch uax As UnauthorizedAccessException
            _AccessLog.WriteLog(
                AccessLog.AccessLog.enmLogKind.ERR, Now(),
                AccessLog.AccessLog.enmMessageLevel.ERR_STOP,
                MethodBase.GetCurrentMethod().DeclaringType.Name,
                MethodBase.GetCurrentMethod().Name,
                , , ,
                , uax.Message)
            MessageBox.Show(Me, "アクセス権が無いので、このフォルダにはアクセスできません。",
                            TITLE_WARNINIG, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch ex As Exception
            _AccessLog.WriteLog(
                AccessLog.AccessLog.enmLogKind.ERR, Now(),
                AccessLog.AccessLog.enmMessageLevel.ERR_STOP,
                MethodBase.GetCurrentMethod().DeclaringType.Name,
                MethodBase.GetCurrentMethod().Name,
                , , ,
                , ex.Message)
            ' Other errors are logged and rethrown.
            Throw New ApplicationException(ex.Message & vbCrLf & MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub
    ''' <summary>
    '''     リストアリストを作成する
    ''' </summary>
    ''' <param name="indexMain"></param>
    ''' <param name="keyLog"></param>
    ''' <param name="IsTemporaryFolder"></param>
    ''' <param name="FolderFrom"></param>
    ''' <param name="FolderTo"></param>
    ''' <param name="ListViewTmp"></param>
    ''' <param name="lstRestore"></param>
    ''' <param name="cntF"></param>
    ''' <param name="cntD"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function MakeListOfRestore(
        indexMain As Int32,
        keyLog As String,
        IsTemporaryFolder As Boolean,
        FolderFrom As String,
        FolderTo As String,
        ListViewTmp As ListView,
        ByRef lstRestore As List(Of String),
        ByRef cntF As Int64,
        ByRef cntD As Int64) As modRestore.enmRetMakeList

        ' Looping progress dialog, closed in Finally whatever the outcome.
        Dim pd As New ProgressDialog
        pd.SetLoop = True
        Try
            ' Starts from an empty list; cancellation also clears it.
            lstRestore.Clear()
            ' LD by default; a UNC root gives NP, or SP when chbMyShare is set; a source path
            ' containing "RI\$AFS\SF" after its start gives SF; chbNetworkDrive forces NP over all
            ' of these.
            Dim eRX77SourceType As enmRX77SourceType = enmRX77SourceType.LD
            If lblKindFolder.Text.StartsWith("\\") Then
                eRX77SourceType = enmRX77SourceType.NP
                '################自分のファイル共有の場合################
                If chbMyShare.Checked Then
                    eRX77SourceType = enmRX77SourceType.SP
                End If
                '########################################################

            End If
            If FolderFrom.IndexOf("RI\$AFS\SF") > 0 Then
                eRX77SourceType = enmRX77SourceType.SF
            End If
            If chbNetworkDrive.Checked Then
                eRX77SourceType = enmRX77SourceType.NP
            End If

            '別世代バックアップ先パス
            Dim targetBaseGen As String = GetTargetBase(eRX77SourceType, Me.cmbSelBackupSet.Text) &
                    GetGenerationString()
            Dim altPathChanged As String = ""
            ' Makes the source folder relative: "E:\RI\$AFS\LD\02\C\Data" becomes "C\Data".
            FolderFrom = FolderFrom.Replace(targetBaseGen & "\", "")
            pd.Title = "リストア一覧の作成中..."
            pd.Show(Me.ParentForm)
            pd.TopMost = True
            For Each item As ListViewItem In ListViewTmp.Items
                ' Checked once per row; a cancel empties the list and returns CANCEL.
                If pd.Canceled Then
                    lstRestore.Clear()
                    Return enmRetMakeList.CANCEL
                End If
                If Not item.Checked Then Continue For
                Dim fullPathFrom As String = ""
                Dim fullPathTo As String = ""
                ' Rebuilds the absolute backup path of the checked row, e.g.
                ' "E:\RI\$AFS\LD\02\C\Data\Sub".
                fullPathFrom = IO.Path.Combine(IO.Path.Combine(targetBaseGen, FolderFrom), item.Text)
                Select Case True
                    Case Directory.Exists(AddFolderSlash(fullPathFrom))
                        Dim pathTO As String = ""
                        Dim pathOrg As String = ""
                        'resolved source path
                        If IsTemporaryFolder Then
                            ' Temporary target: the base to strip is the row's parent, so
                            ' AddRestoreList places the folder as "<target>\Sub".
                            pathTO = FolderTo
                            pathOrg = Path.GetDirectoryName(fullPathFrom)
                        Else    'not temporary
                            ' Original place: the base to strip differs by type; pathTO stays "",
                            ' so AddRestoreList builds the original path itself.
                            Select Case eRX77SourceType
                                Case enmRX77SourceType.LD
                                    pathOrg = targetBaseGen
                                Case enmRX77SourceType.SP
                                    pathOrg = FolderFrom
                                Case enmRX77SourceType.NP
                                    pathOrg = "\\" & FolderFrom
                            End Select
                        End If
                        ' Folders are walked recursively; only CANCEL stops the loop, other
                        ' results go on with the next row.
                        Dim ret As enmRetMakeList = AddRestoreList(indexMain, keyLog, eRX77SourceType, targetBaseGen, IsTemporaryFolder, pathOrg, fullPathFrom, pathTO, lstRestore, pd, cntF, cntD)
                        If ret = enmRetMakeList.CANCEL Then
                            Return enmRetMakeList.CANCEL
                        End If
                    Case Else
                        ' A checked file goes directly into the chosen folder, without the folders
                        ' above it.
                        If IsTemporaryFolder Then
                            fullPathTo = FolderTo
                        Else
                            Select Case eRX77SourceType
                                Case enmRX77SourceType.LD
                                    ' altPathChanged is "", so this gives the relative path
                                    ' "C\Data"; the two checks below turn it into "C:\Data".
                                    fullPathTo = IO.Path.Combine(altPathChanged, FolderFrom.Replace(targetBaseGen, ""))
                                    If fullPathTo.Substring(0, 1) = "\" Then fullPathTo = fullPathTo.Remove(0, 1)
                                    If fullPathTo.Substring(1, 1) = "\" Then fullPathTo = fullPathTo.Insert(1, ":")
                                Case enmRX77SourceType.SP
                                    ' The first segment of the UNC root in lblKindFolder is put in
                                    ' front of the relative folder.
                                    Dim s() As String = Split(lblKindFolder.Text.Replace("\\", ""), "\")
                                    fullPathTo = "\\" & IO.Path.Combine(s(0), FolderFrom)
                                Case enmRX77SourceType.NP
                                    fullPathTo = "\\" & FolderFrom
                            End Select
                        End If
                        ' A row whose backup file no longer exists is skipped.
                        If Not File.Exists(fullPathFrom) Then Continue For
                        fullPathTo = IO.Path.Combine(fullPathTo, item.Text)
                        ' Record layout: main index | key head + log prefix | type name | kind |
                        ' source | target. The kind field is the enum's number, since & converts
                        ' it as a number, while the type field uses ToString and gives the member
                        ' name.
                        lstRestore.Add(indexMain & "|" & GetKeyHead(eRX77SourceType) & keyLog & "|" & eRX77SourceType.ToString & "|" & enmKindFileLOG.FILE & "|" & fullPathFrom & "|" & fullPathTo)
                        ' cntF counts files; folders are counted in cntD by AddRestoreList.
                        cntF += 1
                        pd.CountUp()
                        pd.Message = "リストアリスト作成中... " & pd.Total.ToString
                End Select
            Next
            Return enmRetMakeList.OK
        Catch ex As Exception
            _AccessLog.WriteLog(
                AccessLog.AccessLog.enmLogKind.ERR, Now(),
                AccessLog.AccessLog.enmMessageLevel.ERR_STOP,
                MethodBase.GetCurrentMethod().DeclaringType.Name,
                MethodBase.GetCurrentMethod().Name,
                , , ,
                , ex.Message)
            ' Errors are logged and reported as NG, leaving whatever was already collected in the
            ' list.
            Return enmRetMakeList.NG
        Finally
            If pd IsNot Nothing Then pd.Close()
        End Try
    End Function
    ''' <summary>
    '''     LD,NP,SP,SFの文字列をはき出す
    ''' </summary>
    ''' <param name="eRX77SourceType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetKeyHead(eRX77SourceType As enmRX77SourceType) As String
        ' Returns the member name for the four shown types and "" for any other value.
        Select Case eRX77SourceType
            Case enmRX77SourceType.LD
                Return "LD"
            Case enmRX77SourceType.NP
                Return "NP"
            Case enmRX77SourceType.SP
                Return "SP"
            Case enmRX77SourceType.SF
                Return "SF"
        End Select
        Return ""
    End Function
    ''' <summary>
    '''     削除対象を列挙アップする
    ''' </summary>
    ''' <param name="basePath"></param>
    ''' <param name="ListViewTmp"></param>
    ''' <param name="lstMake"></param>
    ''' <param name="cntF"></param>
    ''' <param name="cntD"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function MakeDeleteList(
                                   basePath As String,
                                   ListViewTmp As ListView,
                                   ByRef lstMake As List(Of String),
                                   ByRef cntF As Int64,
                                   ByRef cntD As Int64) As modRestore.enmRetMakeList

        Dim pd As New ProgressDialog
        pd.SetLoop = True
        Try
            pd.Title = "削除一覧の作成中..."
            pd.Show(Me.ParentForm)
            pd.TopMost = True

            ' Same type choice as MakeListOfRestore for LD, NP and SP, without the SF and
            ' network-drive checks.
            Dim eRX77SourceType As enmRX77SourceType = enmRX77SourceType.LD
            If Me.lblKindFolder.Text.StartsWith("\\") Then
                eRX77SourceType = enmRX77SourceType.NP
                'begin-for 20210818 　自分のファイル共有
                '自分のファイル共有を行なった場合、リストア選択方法で自分のファイル共有を選択するので、
                '削除処理のコードに追加する。
                '################自分のファイル共有の場合################
                If chbMyShare.Checked Then
                    eRX77SourceType = enmRX77SourceType.SP
                End If
                '########################################################

                'begin-for 20210818 　自分のファイル共有
            End If
            '別世代バックアップ先パス
            Dim targetBaseGen As String = GetTargetBase(eRX77SourceType, Me.cmbSelBackupSet.Text) & GetGenerationString()
            Dim pathItem As String = ""
            For Each item As ListViewItem In ListViewTmp.Items
                If pd.Canceled Then
                    lstMake.Clear()
                    Return enmRetMakeList.CANCEL
                End If
                If Not item.Checked Then Continue For

                ' When basePath (the node Tag) is rooted, Path.Combine drops targetBaseGen and the
                ' result is simply the folder path plus the row's name.
                pathItem = IO.Path.Combine(IO.Path.Combine(targetBaseGen, basePath), item.Text)

                Select Case True
                    Case Directory.Exists(AddFolderSlash(pathItem))
                        ' Any result other than OK empties the list and is passed back.
                        Dim retMk As enmRetMakeList = MakeListOfDelete(pathItem, lstMake, pd, Me.ParentForm, cntF, cntD)
                        If Not retMk = modRestore.enmRetMakeList.OK Then
                            lstMake.Clear()
                            Return retMk
                        End If
                    Case File.Exists(pathItem)
                        ' Delete records are "|kind|path", with an empty first field.
                        lstMake.Add("|" & enmKindFileLOG.FILE & "|" & pathItem)
                        cntF += 1
                        pd.CountUp()
                        pd.Message = "削除リスト作成中... " & pd.Total.ToString
                    ' Rows that no longer exist on disk are skipped.
                    Case Else
                        Continue For
                End Select
            Next
            Return enmRetMakeList.OK
        Catch ex As Exception
            _AccessLog.WriteLog(
                AccessLog.AccessLog.enmLogKind.ERR, Now(),
                AccessLog.AccessLog.enmMessageLevel.ERR_STOP,
                MethodBase.GetCurrentMethod().DeclaringType.Name,
                MethodBase.GetCurrentMethod().Name,
                , , ,
                , ex.Message)
            Return enmRetMakeList.NG
        Finally
            If pd IsNot Nothing Then pd.Close()
        End Try
    End Function
    ''' <summary>
    '''     指定フォルダとその中身を削除一覧に追加する
    ''' </summary>
    ''' <param name="pathDel"></param>
    ''' <param name="lstDelete"></param>
    ''' <param name="pd"></param>
    ''' <param name="frmOwner"></param>
    ''' <param name="cntF"></param>
    ''' <param name="cntD"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function MakeListOfDelete(
                        pathDel As String,
                        ByRef lstDelete As List(Of String),
                        pd As ProgressDialog,
                        frmOwner As Form,
                        ByRef cntF As Int64,
                        ByRef cntD As Int64) As modRestore.enmRetMakeList
        Try

            '対象フォルダに含まれるものをアイテムに追加
            Dim retMake As modRestore.enmRetMakeList =
                MakeDeleteItem(pathDel, pd, lstDelete, cntF, cntD)
            If retMake = enmRetMakeList.CANCEL Then
                Return enmRetMakeList.CANCEL
            ElseIf retMake = enmRetMakeList.NG Then
                Return enmRetMakeList.NG
            End If
            ' The folder goes last: for A holding file f and folder B with file g, the order is
            ' A\f, A\B\g, A\B, A.
            lstDelete.Add("|" & enmKindFileLOG.FOLDER & "|" & pathDel) '対象フォルダもアイテムに追加
            cntD += 1
            pd.CountUp()
            pd.Message = "削除リスト作成中... " & pd.Total.ToString

            Return enmRetMakeList.OK
        Catch ex As Exception
            _AccessLog.WriteLog(
                AccessLog.AccessLog.enmLogKind.ERR, Now(),
                AccessLog.AccessLog.enmMessageLevel.ERR_STOP,
                MethodBase.GetCurrentMethod().DeclaringType.Name,
                MethodBase.GetCurrentMethod().Name,
                , , ,
                , ex.Message)
            Return enmRetMakeList.NG
        End Try
    End Function
    ''' <summary>
    '''     指定されたパスに対する子を削除一覧に追加する
    ''' </summary>
    ''' <param name="pathRoot"></param>
    ''' <param name="pd"></param>
    ''' <param name="lstDelete"></param>
    ''' <param name="cntF"></param>
    ''' <param name="cntD"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function MakeDeleteItem(
                                   pathRoot As String,
                                   pd As ProgressDialog,
                                   ByRef lstDelete As List(Of String),
                                   ByRef cntF As Int64,
                                   ByRef cntD As Int64) As modRestore.enmRetMakeList
        Try
            ' Files come first, then each subfolder is walked depth-first and appended after its
            ' own contents.
            Dim diOrg As New DirectoryInfo(AddFolderSlash(pathRoot))
            '対象フォルダに含まれるファイルを新しい削除リストのアイテムに追加
            For Each fiOrg As FileInfo In diOrg.GetFiles
                ' Cancellation is checked before every file and every subfolder.
                If pd.Canceled Then
                    Return enmRetMakeList.CANCEL
                End If
                lstDelete.Add("|" & enmKindFileLOG.FILE & "|" & fiOrg.FullName)
                cntF += 1
                pd.CountUp()
                pd.Message = "削除リスト作成中... " & pd.Total.ToString
            Next
            '対象フォルダに含まれるフォルダを再帰処理してから新しい削除リストのアイテムに追加する
            For Each diOrgSub As DirectoryInfo In diOrg.GetDirectories
                If pd.Canceled Then
                    Return enmRetMakeList.CANCEL
                End If
                ' Recurses first so the subfolder's contents precede its own record.
                MakeDeleteItem(diOrgSub.FullName, pd, lstDelete, cntF, cntD)
                lstDelete.Add("|" & enmKindFileLOG.FOLDER & "|" & diOrgSub.FullName)
                cntD += 1
                pd.CountUp()
                pd.Message = "削除リスト作成中... " & pd.Total.ToString
            Next
            Return enmRetMakeList.OK
        Catch ex As Exception
            _AccessLog.WriteLog(
                AccessLog.AccessLog.enmLogKind.ERR, Now(),
                AccessLog.AccessLog.enmMessageLevel.ERR_STOP,
                MethodBase.GetCurrentMethod().DeclaringType.Name,
                MethodBase.GetCurrentMethod().Name,
                , , ,
                , ex.Message)
            Return enmRetMakeList.NG
        End Try
    End Function
    ''' <summary>
    '''     指定フォルダパス直下のファイル・フォルダを復帰リストに追加する（再帰的に呼ばれるメソッド)
    ''' </summary>
    ''' <param name="indexMain"></param>
    ''' <param name="keyLog"></param>
    ''' <param name="eRX77SourceType"></param>
    ''' <param name="TargetBaseGen"></param>
    ''' <param name="IsTemporaryFolder"></param>
    ''' <param name="StartPathDE"></param>
    ''' <param name="StartPath"></param>
    ''' <param name="ToRestore"></param>
    ''' <param name="lstRestore"></param>
    ''' <param name="pd"></param>
    ''' <param name="cntF"></param>
    ''' <param name="cntD"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function AddRestoreList(
        indexMain As Int32,
        keyLog As String,
        eRX77SourceType As enmRX77SourceType,
        TargetBaseGen As String,
        IsTemporaryFolder As Boolean,
        StartPathDE As String,
        StartPath As String,
        ToRestore As String,
        ByRef lstRestore As List(Of String),
        pd As ProgressDialog,
        ByRef cntF As Int64,
        ByRef cntD As Int64) As modRestore.enmRetMakeList
        Try

            ' A missing folder gives NG without adding anything.
            Dim diOrg As New DirectoryInfo(AddFolderSlash(StartPath))
            If Not diOrg.Exists Then Return enmRetMakeList.NG
            ' Mono (MONO_IOMAP) が返すパス (FullName、GetDirectoryName) は区切りが「/」のため、比べる前に「\」へそろえる
            StartPath = StartPath.Replace("/", "\")
            StartPathDE = StartPathDE.Replace("/", "\")
            TargetBaseGen = TargetBaseGen.Replace("/", "\")

            ' The target is the part of StartPath after StartPathDE, without its leading "\",
            ' under ToRestore: with StartPathDE "E:\RI\$AFS\LD\02\C\Data" and StartPath
            ' "...\C\Data\Sub" it is "<ToRestore>\Sub".
            Dim altRestore As String = StartPath.Replace(StartPathDE, "")
            If altRestore.StartsWith("\") Then altRestore = altRestore.Substring(1, altRestore.Length - 1)
            altRestore = IO.Path.Combine(ToRestore, altRestore)
            ' For the original place ToRestore is "" and the path is rebuilt by type.
            If Not IsTemporaryFolder Then '一時復帰じゃない場合は元パス作成
                Select Case eRX77SourceType
                    Case enmRX77SourceType.LD
                        ' With StartPathDE "E:\RI\$AFS\LD\02", the relative part "C\Data\Sub"
                        ' becomes "C:\Data\Sub".
                        altRestore = altRestore.Substring(0, 1) & ":" & altRestore.Substring(1, altRestore.Length - 1)
                    Case enmRX77SourceType.SP
                        ' The part after the generation base, e.g. "\share\dir", is put after this
                        ' computer's name: "\\<computer>\share\dir".
                        altRestore = StartPath.Replace(TargetBaseGen, "")
                        altRestore = "\\" & My.Computer.Name & altRestore
                    Case enmRX77SourceType.NP
                        ' "\host\share\x" has "h" as its second character, so one more "\" is
                        ' added, giving "\\host\share\x".
                        altRestore = StartPath.Replace(TargetBaseGen, "")
                        'UNCに"\"を付加する
                        If altRestore.Substring(1, 1) <> "\" Then altRestore = "\" & altRestore
                End Select
            End If

            ' The folder's record comes before its contents; cntD counts folders.
            lstRestore.Add(indexMain & "|" & GetKeyHead(eRX77SourceType) & keyLog & "|" & eRX77SourceType.ToString & "|" & enmKindFileLOG.FOLDER & "|" & StartPath & "|" & altRestore)
            cntD += 1
            pd.CountUp()
            pd.Message = "リストアリスト作成中... " & pd.Total.ToString

            'フォルダに含まれるフォルダを処理
            For Each diOrgSub As DirectoryInfo In diOrg.GetDirectories
                If pd.Canceled Then
                    lstRestore.Clear()
                    Return enmRetMakeList.CANCEL
                End If
                If AddRestoreList(indexMain, keyLog, eRX77SourceType, TargetBaseGen, IsTemporaryFolder, StartPathDE, diOrgSub.FullName, ToRestore, lstRestore, pd, cntF, cntD) = modRestore.enmRetMakeList.CANCEL Then
                    Return enmRetMakeList.CANCEL
                End If
            Next

            Dim pathFileTo As String
            'フォルダに含まれるファイルを処理
            For Each fiOrg As FileInfo In diOrg.GetFiles
                If pd.Canceled Then
                    lstRestore.Clear()
                    Return enmRetMakeList.CANCEL
                End If
                ' Temporary target: the file keeps its path relative to StartPathDE under
                ' ToRestore.
                If IsTemporaryFolder Then
                    Dim st As String = StartPath.Replace(StartPathDE, "")
                    If st.StartsWith("\") Then st = st.Substring(1, st.Length - 1)
                    pathFileTo = IO.Path.Combine(IO.Path.Combine(ToRestore, st), fiOrg.Name)
                Else
                    ' Original place: the file goes into the folder path built above.
                    pathFileTo = IO.Path.Combine(altRestore, fiOrg.Name)
                End If
                ' Same layout as MakeListOfRestore's file record, with the file's full backup path
                ' as source.
                lstRestore.Add(indexMain.ToString & "|" & GetKeyHead(eRX77SourceType) & keyLog & "|" & eRX77SourceType.ToString & "|" & enmKindFileLOG.FILE & "|" & fiOrg.FullName & "|" & pathFileTo)
                cntF += 1
                pd.CountUp()
                pd.Message = "リストアリスト作成中... " & pd.Total.ToString
            Next

            Return enmRetMakeList.OK
        Catch ex As Exception
            _AccessLog.WriteLog(
                AccessLog.AccessLog.enmLogKind.ERR, Now(),
                AccessLog.AccessLog.enmMessageLevel.ERR_STOP,
                "modCommon",
                MethodBase.GetCurrentMethod().Name,
                , , ,
                , ex.Message)
            ' Errors are logged and reported as NG; the caller continues with the next row.
            Return enmRetMakeList.NG
        End Try
    End Function
    ''' <summary>
    '''     バックアップルート　＋　"RI\$AFS\ + 種類元
    ''' </summary>
    ''' <param name="eRX77Source">LD,NP,SP,SF</param>
    ''' <param name="BackupFolder">バックアップルートフォルダパス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetTargetBase(eRX77Source As enmRX77SourceType, BackupFolder As String) As String
        Try
            ' One trailing "\" is removed so "E:\" and "E:" both give "E:\RI\$AFS\LD\" without a
            ' doubled separator.
            If BackupFolder.EndsWith("\") Then BackupFolder = BackupFolder.Substring(0, BackupFolder.Length - 1)
            Dim strExtTarget = BackupFolder & "\RI\$AFS"
            Select Case eRX77Source
                Case enmRX77SourceType.LD
                    Return strExtTarget & "\LD\"
                Case enmRX77SourceType.NP
                    Return strExtTarget & "\NP\"
                Case enmRX77SourceType.SP
                    Return strExtTarget & "\SP\"
                Case enmRX77SourceType.SF
                    Return strExtTarget & "\SF\"
                Case Else
                    ' Any other type gives "", as does an exception.
                    Return ""
            End Select
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    '''     tree構造のノードを上位へさかのぼりトップレベルのノードの実パスを返す
    ''' </summary>
    ''' <param name="nodeChk"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetRootNodeText(nodeChk As TreeNode) As String
        Try
            Dim seachNode As TreeNode = nodeChk
            Dim rootNode As TreeNode = Nothing
            ' Climbs until a node has no parent; a Nothing argument throws and is rethrown as
            ' ApplicationException.
            Do
                rootNode = seachNode.Parent
                If rootNode Is Nothing Then
                    'End of Searching parent node
                    Exit Do
                End If
                seachNode = rootNode
            Loop

            ' Returns the original path of the root, not its backup path.
            Return GetRealPath(seachNode.Tag.ToString)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & MethodBase.GetCurrentMethod().Name)
        End Try
    End Function
    ''' <summary>
    '''     パス文字列から実際のパスを取得する
    ''' </summary>
    ''' <param name="pathSrc"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetRealPath(pathSrc As String) As String
        Try
            Dim RealPath As String = pathSrc
            ' Removes the selected backup set, then "RI\" and "$AFS\", so
            ' "E:\RI\$AFS\LD\00\C\Data" becomes "LD\00\C\Data".
            RealPath = RealPath.Replace(AddFolderSlash(cmbSelBackupSet.SelectedItem.ToString), "")
            RealPath = RealPath.Replace("RI\", "")
            RealPath = RealPath.Replace("$AFS\", "")
            ' The first two characters name the type, and the next six characters such as "LD\00\"
            ' are skipped, so generation folders are assumed to have two digits.
            Select Case RealPath.Substring(0, 2)
                Case "LD"
                    RealPath = RealPath.Substring(6, RealPath.Length - 6)
                    ' "C\Data" becomes "C:\Data": the drive letter, ":\" and the rest after its
                    ' separator.
                    RealPath = RealPath.Substring(0, 1) & ":\" & RealPath.Substring(2, RealPath.Length - 2)
                Case "SP"
                    '################自分のファイル共有の場合################
                    RealPath = "\\" & My.Computer.Name & "\" & RealPath.Substring(6, RealPath.Length - 6)
                    '########################################################

                Case "NP"
                    ' "NP\00\host\share" becomes "\\host\share"; for SF the rest is returned as it
                    ' stands.
                    RealPath = "\\" & RealPath.Substring(6, RealPath.Length - 6)
                Case "SF"
                    RealPath = RealPath.Substring(6, RealPath.Length - 6)
            End Select
            Return RealPath
        Catch ex As Exception
            ' A too-short path or no selected combo item gives "" instead of an error.
            Return ""
        End Try
    End Function

#End Region
#Region "世代操作"
    ''' <summary>
    '''     世代表示のリセット
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ResetControlGeneration()
        ' -1 for both ends means no generation folders have been found yet.
        Me.lblMin.Text = "-1"
        Me.lblCntGen.Text = "0"
        Me.lblMax.Text = "-1"
        ' "最新" is the text GetGenerationString maps to "00".
        Me.lblGeneration.Text = "最新"
        btnRev.Enabled = False
        btnPrev.Enabled = False
        btnNext.Enabled = False
        btnFor.Enabled = False
    End Sub
    ''' <summary>
    '''     世代数をセットする
    ''' </summary>
    ''' <param name="backupBase"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SetBackupGeneration(backupBase As String) As Int32
        Try
            Dim cntGenMax As Int32 = -1
            ' Scans from 99 down to 00, so the first existing folder is the highest: folders 00,
            ' 01 and 03 give 3, and gaps are not checked.
            For index As Int32 = 99 To 0 Step -1
                If Directory.Exists(IO.Path.Combine(backupBase, index.ToString("00"))) Then
                    ' Found: lblMin becomes "0" and lblMax this generation; with no folder the
                    ' labels are left unchanged and -1 is returned.
                    Me.lblMin.Text = "0"
                    Me.lblMax.Text = index.ToString
                    cntGenMax = index
                    Exit For
                End If
            Next
            Return cntGenMax
        Catch ex As Exception
            _AccessLog.WriteLog(
                AccessLog.AccessLog.enmLogKind.ERR, Now(),
                AccessLog.AccessLog.enmMessageLevel.ERR_STOP,
                MethodBase.GetCurrentMethod().DeclaringType.Name,
                MethodBase.GetCurrentMethod().Name,
                , , ,
                , ex.Message)
            MessageBox.Show(Me, MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message,
                            TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    '''     選択された世代取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetGenerationString() As String
        ' Inverse of the label text: "最新" gives "00" and "3世代前" gives "03".
        If Me.lblGeneration.Text = "最新" Then
            Return "00"
        Else
            Dim sR As String = Me.lblGeneration.Text.Replace("世代前", "")
            Return CInt(sR).ToString("00")
        End If
    End Function
    ''' <summary>
    '''     該当バックアップパスに対する設定の添え字を返す
    ''' </summary>
    ''' <param name="path"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetIndexSetting(path As String) As Int32
        Try
            Dim pathChk As String = ""
            ' Same cloud-shifted index as the other handlers.
            Dim indexBackupSet = If(_hasCloud, cmbSelBackupSet.SelectedIndex + 1, cmbSelBackupSet.SelectedIndex)
            For index As Int32 = 0 To _SeparateSettingsPC(indexBackupSet).tSetting.Count - 1
                ' Network-drive settings are compared in their UNC form, obtained through
                ' GetUNCPath, because the tree root of such a drive shows a UNC path.
                If _SeparateSettingsPC(indexBackupSet).tSetting(index).isNetworkDrive Then
                    GetUNCPath(_SeparateSettingsPC(indexBackupSet).tSetting(index).BackupObject, pathChk)   'ネットワークドライブをUNC化
                    pathChk = pathChk.ToLower
                Else
                    pathChk = _SeparateSettingsPC(indexBackupSet).tSetting(index).BackupObject.ToLower '小文字化
                End If
                ' Case-insensitive; the first match wins and -1 means no setting matches.
                If path.ToLower = pathChk Then
                    Return index
                End If
            Next
            Return -1
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf &
                System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Function
#End Region
#Region "コンボボックス変更 cmbSelBackupSet"
    ''' <summary>
    '''     バックアップ選択コンボボックスが変更された時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbSelBackupSet_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSelBackupSet.SelectedIndexChanged
        Try
            ' Disabled until a node selection decides whether restoring to the original place is
            ' allowed.
            Me.rdbRestoreSelect1.Enabled = False 'まず無効化
            Me.TreeViewRestore.Nodes.Clear()
            Me.ListViewRestore.Items.Clear()

            ''''' ☆操作すべてOKにする
            '' AirBackFS.ini にサイレント操作の設定があった場合でも、AirBackRestoreは
            '' 参考程度とし、本処理追加
            _SettingMain = Nothing
            _SeparateSettings = Nothing
            ' When ReadConfigOld returns True, neither branch below runs.
            If ReadConfigOld() Then
            ElseIf _isStandAlone Then
                Call ReadConfig(cmbSelBackupSet.Text, _SettingMainPC, _SeparateSettingsPC)
            Else
                Call ReadConfig(_SetPath, _SettingMainPC, _SeparateSettingsPC)
                ' "E:\" gives "E:\RI\$AFS"; any other text gets "\RI\$AFS" appended, e.g.
                ' "F:\Backup\RI\$AFS".
                If cmbSelBackupSet.Text.Length = 3 AndAlso cmbSelBackupSet.Text.EndsWith(":\") Then
                    Call ReadConfigOnlyOne(cmbSelBackupSet.Text & "RI\$AFS", cmbSelBackupSet.Text, _SettingMain, _SeparateSettings)
                Else
                    Call ReadConfigOnlyOne(cmbSelBackupSet.Text & "\RI\$AFS", cmbSelBackupSet.Text, _SettingMain, _SeparateSettings)
                End If
            End If
            ' Everything below needs the backup-side settings; without them the tree and list stay
            ' empty.
            If _SeparateSettings Is Nothing Then Exit Sub
            ' Both arrays go through ToDrivePath before the tree is built from them.
            Call ToDrivePath(_SeparateSettingsPC)
            Call ToDrivePath(_SeparateSettings)

            ' One root per setting of the selected set, each with two levels of folders.
            Call DispTreeView(Me.TreeViewRestore)
            If Me.TreeViewRestore.Nodes.Count > 0 Then
                If Me.TreeViewRestore.Nodes(0) IsNot Nothing Then
                    ' Sets lblKindFolder and chbMyShare for the first root the same way
                    ' AfterSelect does, without the network-drive and kindSfs handling.
                    lblKindFolder.Text = GetRealPath(Me.TreeViewRestore.Nodes(0).Tag.ToString)
                    Me.chbMyShare.Checked = False
                    Dim indexBackupSet = If(_hasCloud, cmbSelBackupSet.SelectedIndex + 1, cmbSelBackupSet.SelectedIndex)

                    For ii As Int32 = 0 To _SeparateSettingsPC(indexBackupSet).tSetting.Count - 1
                        If lblKindFolder.Text.ToLower = _SeparateSettingsPC(indexBackupSet).tSetting(ii).BackupObject.ToLower Then
                            '######自分のファイル共有はここ######
                            If _SeparateSettingsPC(indexBackupSet).tSetting(ii).myShare = True Then
                                Me.chbMyShare.Checked = True
                            End If
                            Exit For
                        End If
                    Next
                End If
            End If
            If Me.TreeViewRestore.Nodes.Count > 0 Then
                ' The tree was cleared above, so selecting the first root raises AfterSelect,
                ' which lists it and sets the generation range.
                Me.TreeViewRestore.SelectedNode = Me.TreeViewRestore.Nodes(0)
            End If

        Catch ex As Exception
            MessageBox.Show(Me, MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message,
                            TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    '''     コンボボックスでバックアップセットを選択後の情報取得()
    ''' </summary>
    ''' <param name="SetPath"></param>
    ''' <param name="SettingMain"></param>
    ''' <param name="SettingsSeparate"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ReadConfig(SetPath As String, ByRef SettingMain As clsSettingMain, ByRef SettingsSeparate As clsSeparateSettings()) As Boolean
        Try
            ' Opened read-only; a failed read shows the error text and returns False without
            ' changing the ByRef outputs.
            Dim tRWSet As New ReadWriteXML.ReadWriteConfigXML(SetPath, _LogPath,
                                                                    ReadWriteXML.ReadWriteConfigXML.enmMode.READ_ONLY, _AccessLog)
            ' These locals share the names of the class fields and hide them, so only the ByRef
            ' parameters are assigned here.
            Dim _SettingMain As New ReadWriteXML.ReadWriteConfigXML.clsSettingMain
            Dim _SeparateSettings() As ReadWriteXML.ReadWriteConfigXML.clsSeparateSettings = Nothing
            Dim errMSG As String = ""
            If Not tRWSet.Read(SetPath, _SettingMain, _SeparateSettings, errMSG, True) Then
                MessageBox.Show(Me, "設定ファイルの読込みに失敗しました。" & vbCrLf & errMSG, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            ' The output array is resized to the number read, and CloneCopy results of each
            ' element are stored.
            ReDim SettingsSeparate(_SeparateSettings.Length - 1)
            SettingMain = _SettingMain.CloneCopy
            For ii As Int32 = 0 To _SeparateSettings.Length - 1
                SettingsSeparate(ii) = _SeparateSettings(ii).CloneCopy
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(Me, MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message,
                            TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    '''     コンボボックスでバックアップセットを選択後の情報取得(単一セット)
    ''' </summary>
    ''' <param name="SetPath"></param>
    ''' <param name="backupTo"></param>
    ''' <param name="SettingMain"></param>
    ''' <param name="SettingsSeparate"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ReadConfigOnlyOne(SetPath As String, backupTo As String, ByRef SettingMain As clsSettingMain, ByRef SettingsSeparate As clsSeparateSettings()) As Boolean
        Try
            ' Reads the settings stored with the backup set and keeps only the part describing
            ' backupTo.
            Dim tRWSet As New ReadWriteXML.ReadWriteConfigXML(SetPath, _LogPath,
                                                                    ReadWriteXML.ReadWriteConfigXML.enmMode.READ_ONLY, _AccessLog)
            Dim _SettingMain As New ReadWriteXML.ReadWriteConfigXML.clsSettingMain
            Dim _SeparateSettings() As ReadWriteXML.ReadWriteConfigXML.clsSeparateSettings = Nothing
            Dim errMSG As String = ""
            If Not tRWSet.Read(SetPath, _SettingMain, _SeparateSettings, errMSG, True) Then
                MessageBox.Show(Me, "設定ファイルの読込みに失敗しました。" & vbCrLf & errMSG, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            '' ★Begin 20211107
            Dim listRemoveIndex As New List(Of Int32)
            Dim srcDir As String
            For ii As Int32 = 0 To _SettingMain.tSeparateFile.Count - 1
                srcDir = _SettingMain.tSeparateFile(ii).Dst
                ' A bare drive "E:" is compared as "E:\", matching how the combo shows it.
                If srcDir.Length = 2 AndAlso srcDir.EndsWith(":") Then
                    srcDir &= "\"
                End If
                ' The separate setting at the same index as the matching destination becomes the
                ' single output element; if several match, the last one wins, and with none the
                ' output is unchanged.
                If backupTo.ToLower = srcDir.ToLower Then
                    ReDim SettingsSeparate(0)
                    SettingsSeparate(0) = _SeparateSettings(ii).CloneCopy
                Else
                    listRemoveIndex.Add(ii)
                End If
            Next
            ' Non-matching destinations are removed from the highest index down, so the indexes
            ' still to remove stay valid: removing [0, 2] removes 2 first, then 0.
            For ii As Int32 = listRemoveIndex.Count - 1 To 0 Step -1
                _SettingMain.tSeparateFile.RemoveAt(listRemoveIndex(ii))
            Next
            '' ★End  20211107
            SettingMain = _SettingMain.CloneCopy

            Return True
        Catch ex As Exception
            MessageBox.Show(Me, MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message,
                            TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    '''     TreeView(TreeViewRestore)セット時の情報をセットする
    ''' </summary>
    ''' <param name="TreeViewTmp"></param>
    ''' <remarks></remarks>
    Private Sub DispTreeView(ByVal TreeViewTmp As TreeView)
        Try
            With TreeViewTmp
                'List作成
                .Nodes.Clear()
                Dim ii As Int32 = 0
                Dim backupRelPath As String = ""
                ' Same cloud-shifted index as the other handlers.
                Dim indexSet = If(_hasCloud, cmbSelBackupSet.SelectedIndex + 1, cmbSelBackupSet.SelectedIndex)

                ' Adds one root per setting in order, keyed by BackupObject so ExpandTreeNodes and
                ' the reselection after a generation change can find it.
                For Each tSet As clsSetting In _SeparateSettingsPC(indexSet).tSetting
                    '#################################################
                    If tSet.BackupObject.StartsWith("\\") Then
                        '############ネットワーク############
                        If tSet.myShare = True Then
                            ' A share of this computer shows the name GetNameShareWithPath
                            ' returns; other UNC paths show as they are.
                            .Nodes.Add(tSet.BackupObject, GetNameShareWithPath(tSet.BackupObject))
                        Else
                            .Nodes.Add(tSet.BackupObject, tSet.BackupObject)
                        End If
                        ' UNC roots use image 0 and show their full path as tooltip.
                        .Nodes(.Nodes.Count - 1).ImageIndex = 0
                        .Nodes(.Nodes.Count - 1).SelectedImageIndex = 0
                        .Nodes(.Nodes.Count - 1).ToolTipText = tSet.BackupObject
                        ' An empty result gives the root an empty Tag, which leaves it without
                        ' children and makes AfterSelect clear the list.
                        backupRelPath = ChangeShareToBackupPath(tSet.BackupObject)
                        If Not backupRelPath = "" Then
                            If tSet.BackupObject.StartsWith("\\") Then
                                'SP MyShareの場合は先頭の要素を除いたパス
                                If tSet.myShare = True Then
                                    '########################################################################
                                    Dim x() As String = backupRelPath.Split("\"c)
                                    ' Drops the first segment: "a\b\c" becomes "\b\c". Because
                                    ' backupRelPath now starts with "\", the SP Tag adds none after the
                                    ' generation.
                                    backupRelPath = ""
                                    For jj As Int32 = 1 To x.Length - 1
                                        backupRelPath &= "\" & x(jj)
                                    Next
                                    '########################################################################
                                    .Nodes(.Nodes.Count - 1).Tag = IO.Path.Combine(cmbSelBackupSet.Text, "RI\$AFS\" & FIX_DIR(enmRX77SourceType.SP) & "\" & GetGenerationString() & backupRelPath)
                                Else
                                    ' The NP Tag is "<set>\RI\$AFS\<NP folder>\<NN>\<relative
                                    ' path>", built from the combo text as shown.
                                    .Nodes(.Nodes.Count - 1).Tag = IO.Path.Combine(cmbSelBackupSet.Text, "RI\$AFS\" & FIX_DIR(enmRX77SourceType.NP) & "\" & GetGenerationString() & "\" & backupRelPath)
                                End If
                            End If
                        Else
                            .Nodes(.Nodes.Count - 1).Tag = ""
                        End If
                    Else
                        ' Drive roots show as "C:" without the trailing "\"; kindSfs entries show
                        ' a nickname label; other folders show their full path.
                        If tSet.BackupObject.EndsWith(":\") Then
                            '############ローカル############
                            .Nodes.Add(tSet.BackupObject, tSet.BackupObject.Replace(":\", ":"))
                        Else
                            If tSet.kindSfs > 0 Then
                                .Nodes.Add(tSet.BackupObject, "シークレットフォルダー[" & GetNickNameFromShareName(tSet.BackupObject) & "]")
                            Else
                                .Nodes.Add(tSet.BackupObject, tSet.BackupObject)
                            End If
                        End If
                        ' Non-UNC roots use image 1.
                        .Nodes(.Nodes.Count - 1).ImageIndex = 1
                        .Nodes(.Nodes.Count - 1).SelectedImageIndex = 1

                        Dim isNP As Boolean
                        ' kindSfs paths are used as they are and go under the SF folder; other
                        ' paths go through GetUNCFromFullPath, and a result starting with "\\" is
                        ' filed under NP instead of LD.
                        If tSet.kindSfs > 0 Then
                            backupRelPath = tSet.BackupObject
                            isNP = False
                        Else
                            backupRelPath = GetUNCFromFullPath(tSet.BackupObject)
                            isNP = backupRelPath.StartsWith("\\")
                        End If
                        backupRelPath = ChangeShareToBackupPath(backupRelPath)
                        If Not backupRelPath = "" Then
                            If isNP Then
                                .Nodes(.Nodes.Count - 1).Tag = IO.Path.Combine(AddFolderSlash(cmbSelBackupSet.Text), "RI\$AFS\" & FIX_DIR(enmRX77SourceType.NP) & "\" & GetGenerationString() & "\" & backupRelPath)
                            ElseIf tSet.kindSfs > 0 Then
                                .Nodes(.Nodes.Count - 1).Tag = IO.Path.Combine(AddFolderSlash(cmbSelBackupSet.Text), "RI\$AFS\" & FIX_DIR(enmRX77SourceType.SF) & "\" & GetGenerationString() & "\" & backupRelPath)
                            Else
                                .Nodes(.Nodes.Count - 1).Tag = IO.Path.Combine(AddFolderSlash(cmbSelBackupSet.Text), "RI\$AFS\" & FIX_DIR(enmRX77SourceType.LD) & "\" & GetGenerationString() & "\" & backupRelPath)
                            End If
                        Else
                            .Nodes(.Nodes.Count - 1).Tag = ""
                        End If
                    End If
                    ' Each root gets two levels of folders at once, so its expand glyph is correct
                    ' before the user opens it.
                    DispNodeUnderTwoHierarchy(.Nodes(.Nodes.Count - 1))
                    ii += 1
                Next
            End With
        Catch ex As Exception
            ' Rethrown with the method name; the callers log or show it.
            Throw New ApplicationException(ex.Message & vbCrLf & MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub
#End Region
End Class

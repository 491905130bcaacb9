' Shows the contents of the folder chosen by the setting's backup kind as a checkable list and
' reports which folders and files were left unchecked. Loading disables the form and starts a
' one-shot timer, and the timer's tick calls DispItems, so the list is built after the form
' appears and the form is enabled again afterwards. DispItems fills ListViewExclude with the
' folders and files that pass the exclusion filters, then unchecks the entries already saved in
' RejectFolder and RejectFile. btnApply gathers the unchecked items by their Name ("0" for a
' folder, "1" for a file), may rewrite BackupObject, raises SendRejectData and closes; Cancel
' closes without raising the event.
Option Explicit On
Option Strict On

Imports System.IO
Imports ReadWriteXML.ReadWriteConfigXML

Public Class frmSelectFolderAndFile

    ''' <summary>
    ''' Carries the unchecked folder texts, the unchecked file texts, the backup object path and a
    ''' flag that is True only when every listed item was unchecked.
    ''' </summary>
    Public Event SendRejectData(ByVal lstFolder As List(Of String), ByVal lstFile As List(Of String), ByVal lstBackup As String, ByVal IsRejectAll As Boolean)

    ''' <summary>
    ''' Supplies ExceptFolder and ExceptExt, which DispItems uses to leave entries out of the list.
    ''' </summary>
    Private _tMain As ReadWriteXML.ReadWriteConfigXML.clsSettingMain
    ''' <summary>
    ''' BackupKind selects the folder that is listed, RejectFolder and RejectFile decide which items
    ''' start unchecked, and btnApply rewrites BackupObject here before reporting it.
    ''' </summary>
    Private _tSetting As ReadWriteXML.ReadWriteConfigXML.clsSetting
    ''' <summary>
    ''' Shared by successive column clicks. It stays None until the first click, which sorts
    ''' descending, and each later click flips the direction.
    ''' </summary>
    Private _ListViewSortOrder As SortOrder = SortOrder.None
    ''' <summary>
    ''' When True, only files are listed, and the item array is sized for files alone.
    ''' </summary>
    Private _isOnlyFile As Boolean = False

    Public Sub New(ByVal tMain As ReadWriteXML.ReadWriteConfigXML.clsSettingMain, ByVal tSet As ReadWriteXML.ReadWriteConfigXML.clsSetting, Optional ByVal isOnlyFile As Boolean = False)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        _tMain = tMain.CloneCopy
        _tSetting = tSet.CloneCopy
        _isOnlyFile = isOnlyFile

    End Sub
    Private Sub frmSelectFolderAndFile_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            If _rm IsNot Nothing Then
                Me.Icon = CType(_rm.GetObject("iconLB"), Drawing.Icon)
            Else
                Me.Icon = My.Resources.AirBackIcon
            End If

            ' The form stays disabled with a wait cursor until tmrOneShot_Tick finishes DispItems,
            ' so nothing can be clicked while the list is half built.
            Me.Enabled = False
            Me.Cursor = Cursors.WaitCursor

            tmrOneShot.Enabled = True

        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod.Name & vbCrLf & ex.Message, CommonVB.CommonFunc.TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmSelectFolderAndFile_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub ListViewExclude_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListViewExclude.ColumnClick
        Try
            Select Case _ListViewSortOrder
                Case Windows.Forms.SortOrder.None
                    '初めてクリック
                    '降順でソートする。
                    Me._ListViewSortOrder = Windows.Forms.SortOrder.Descending
                Case Windows.Forms.SortOrder.Ascending
                    Me._ListViewSortOrder = Windows.Forms.SortOrder.Descending
                Case Windows.Forms.SortOrder.Descending
                    Me._ListViewSortOrder = Windows.Forms.SortOrder.Ascending
            End Select

            ' Column 0 is compared as a name and column 1 as a number. Any other column keeps
            ' NULL.
            Dim enmSort As CommonVB.ListViewItemComparer.enmSortItem = CommonVB.ListViewItemComparer.enmSortItem.NULL
            Select Case e.Column
                Case 0
                    enmSort = CommonVB.ListViewItemComparer.enmSortItem.Name
                Case 1
                    enmSort = CommonVB.ListViewItemComparer.enmSortItem.数値
            End Select

            '新しいソーターを作成する
            Dim sorter As New CommonVB.ListViewItemComparer(e.Column, Me._ListViewSortOrder, enmSort)
            '並べ替えを行う
            Me.ListViewExclude.ListViewItemSorter = sorter
            'ItemSorterをもとに戻す
            Me.ListViewExclude.ListViewItemSorter = Nothing
        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod.Name & vbCrLf & ex.Message, CommonVB.CommonFunc.TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnAll_Click(sender As Object, e As EventArgs) Handles btnAllCheck.Click, btnAllCancel.Click
        Try
            Dim Checked As Boolean

            ' Picks the target state from the button that raised the shared handler.
            Select Case True
                Case sender Is btnAllCheck
                    Checked = True
                Case sender Is btnAllCancel
                    Checked = False
            End Select

            For Each itm As ListViewItem In ListViewExclude.Items
                itm.Checked = Checked
            Next

        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod.Name & vbCrLf & ex.Message, CommonVB.CommonFunc.TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click

        Try
            Dim lstFolder As New List(Of String)
            Dim lstFile As New List(Of String)

            ' Only unchecked items are collected, so a checked item means it is kept for backup.
            ' Items are told apart only by Name, "0" for a folder and "1" for a file.
            For Each itm As ListViewItem In ListViewExclude.Items
                If itm.Name = "0" And itm.Checked = False Then
                    lstFolder.Add(itm.Text)
                End If

                If itm.Name = "1" And itm.Checked = False Then
                    lstFile.Add(itm.Text)
                End If

            Next

            ' The lists hold only unchecked items, so their combined count equals the item count
            ' only when everything is unchecked. For example, with 5 items and 2 unchecked, 2 <>
            ' 5, so the backup object is rebuilt here and IsRejectAll is False. With all 5
            ' unchecked, BackupObject is passed on unchanged.
            If lstFolder.Count + lstFile.Count <> Me.ListViewExclude.Items.Count Then
                '全てではないなら、バックアップ対象のフォルダを設定し直す。
                If _tSetting.BackupKind <> CommonVB.CommonFunc.enmBackupKind.単一フォルダ Then
                    _tSetting.BackupObject = ""
                End If

                Select Case _tSetting.BackupKind
                    Case CommonVB.CommonFunc.enmBackupKind.デスクトップ
                        _tSetting.BackupObject = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
                    Case CommonVB.CommonFunc.enmBackupKind.ドキュメント
                        ' MyDocuments and the Personal value used in DispItems resolve to the same
                        ' folder.
                        _tSetting.BackupObject = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
                    Case CommonVB.CommonFunc.enmBackupKind.ミュージック
                        _tSetting.BackupObject = Environment.GetFolderPath(Environment.SpecialFolder.MyMusic)
                    Case CommonVB.CommonFunc.enmBackupKind.ピクチャーズ
                        _tSetting.BackupObject = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
                    Case CommonVB.CommonFunc.enmBackupKind.ビデオ
                        _tSetting.BackupObject = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)), "videos")
                    Case Else
                        '何もしない。
                End Select
            End If

            RaiseEvent SendRejectData(lstFolder, lstFile, _tSetting.BackupObject, If(lstFolder.Count + lstFile.Count <> Me.ListViewExclude.Items.Count, False, True))

            Me.Close()
        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod.Name & vbCrLf & ex.Message, CommonVB.CommonFunc.TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Closes without raising SendRejectData, so listeners receive nothing.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub tmrOneShot_Tick(sender As Object, e As EventArgs) Handles tmrOneShot.Tick
        ' Disabled first so the tick runs only once.
        tmrOneShot.Enabled = False

        Try
            DispItems()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod.Name & vbCrLf & ex.Message, CommonVB.CommonFunc.TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' Runs whether DispItems succeeded or threw, so the form is always enabled again after the
        ' one attempt.
        Me.Cursor = Cursors.Default
        Me.Enabled = True

    End Sub

    ''' <summary>
    ''' Each early Exit Sub leaves the list empty and resets the cursor. Any unexpected error is
    ''' rethrown as an ApplicationException carrying the method name, which tmrOneShot_Tick
    ''' displays.
    ''' </summary>
    Private Sub DispItems()
        Dim cDI As DirectoryInfo = Nothing
        Dim TargetFolder As String = ""

        Try
            Cursor = Cursors.WaitCursor
            ' The icon list is cleared together with the items, so icons added while filling start
            ' from an empty image list.
            ListViewExclude.Items.Clear()
            Me.ImageListForIcon.Images.Clear()

            'フォルダーの設定
            Try
                Select Case _tSetting.BackupKind
                    Case CommonVB.CommonFunc.enmBackupKind.デスクトップ
                        TargetFolder = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
                    Case CommonVB.CommonFunc.enmBackupKind.ドキュメント
                        TargetFolder = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                    Case CommonVB.CommonFunc.enmBackupKind.ミュージック
                        TargetFolder = Environment.GetFolderPath(Environment.SpecialFolder.MyMusic)
                    Case CommonVB.CommonFunc.enmBackupKind.ピクチャーズ
                        TargetFolder = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
                    Case CommonVB.CommonFunc.enmBackupKind.ビデオ
                        TargetFolder = IO.Path.Combine(IO.Path.GetDirectoryName(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)), "videos")
                    Case CommonVB.CommonFunc.enmBackupKind.単一フォルダ
                        TargetFolder = _tSetting.BackupObject
                End Select
            Catch ex As Exception
                Cursor = Cursors.Default
                MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod.Name & vbCrLf & ex.Message, CommonVB.CommonFunc.TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

            ' The target is blank when a single-folder setting has no path or the kind matches no
            ' case above. In that case nothing is listed.
            If TargetFolder.Trim = "" Then
                Cursor = Cursors.Default
                Exit Sub
            End If

            ' For a UNC path the server is pinged first. For example, \\srv\share splits into "",
            ' "", "srv", so index 2 is the host.
            If TargetFolder.StartsWith("\\") Then
                Dim aryPath() As String
                Dim target As System.Net.NetworkInformation.Ping, targetres As System.Net.NetworkInformation.PingReply

                aryPath = TargetFolder.Split("\"c)
                target = New System.Net.NetworkInformation.Ping
                Try
                    ' The Ping is disposed even when Send throws. Such an exception reaches the
                    ' outer Catch.
                    targetres = target.Send(aryPath(2))
                Finally
                    target.Dispose()
                End Try
                ' A server that does not answer stops the listing with a warning before the folder
                ' is touched.
                If Not targetres.Status = System.Net.NetworkInformation.IPStatus.Success Then
                    Cursor = Cursors.Default
                    MessageBox.Show(Me, "ネットワーク接続ができませんでした。", CommonVB.CommonFunc.TITLE_ATTENTION, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            End If

            cDI = New DirectoryInfo(CommonVB.CommonFunc.AddFolderSlash(TargetFolder))

            If cDI.Exists = False Then
                Cursor = Cursors.Default
                Exit Sub
            End If

            ' With _isOnlyFile set, a folder that has subfolders but no files is still treated as
            ' empty.
            If (cDI.GetDirectories.Length = 0 And cDI.GetFiles.Length = 0) Or (_isOnlyFile = True AndAlso cDI.GetFiles.Length = 0) Then

                Cursor = Cursors.Default
                Exit Sub
            End If

            Dim cnt As Integer = 0
            Dim blnChange As Boolean = True
            Dim lstApp As New List(Of IntPtr)

            ' The array is sized for every entry that is enumerated, or only for files when
            ' _isOnlyFile is set. Each skipped entry must add 1 to intDel so that the Array.Resize
            ' below drops exactly the unused tail. For example, 3 folders and 5 files with 2 skipped
            ' gives an array of 8, resized to 6.
            Dim itmdata(If(_isOnlyFile = True, cDI.GetFiles.Length - 1, cDI.GetDirectories.Length + cDI.GetFiles.Length - 1)) As ListViewItem

            If _tSetting.BackupKind = CommonVB.CommonFunc.enmBackupKind.単一フォルダ Then

                If _tSetting.BackupObject = "" Then
                    blnChange = False
                End If

            End If


            Dim intDel As Integer = 0
            ' Every directory that is not added raises intDel by one, through the system
            ' attribute, ExceptFolder, the recovery-folder list, the Documents rule or a False
            ' result from AddItemToListView2. The only exception is the _isOnlyFile case, which
            ' the array never counted.
            For Each cDirectory As DirectoryInfo In cDI.GetDirectories
                'ファイルのみの場合、フォルダは配列に含まれないので数えない
                If _isOnlyFile = True Then
                    Continue For
                End If

                If (cDirectory.Attributes And FileAttributes.System) = FileAttributes.System Then
                    intDel += 1
                Else
                    ' The lookup uses the lowercased full path, so entries match only in that
                    ' form.
                    If _tMain.ExceptFolder.IndexOf(cDirectory.FullName.ToLower) >= 0 Then
                        intDel += 1
                    Else
                        ' The lookup uses the path without its root. For example, with
                        ' TargetFolder D:\Data, the folder D:\Data\X is checked as Data\X.
                        If CommonVB.CommonFunc.SystemRecoveryFolder.IndexOf(cDirectory.FullName.Replace(Path.GetPathRoot(TargetFolder), "")) >= 0 Then
                            intDel += 1
                        Else

                            'ドキュメントの場合、ミュージックとピクチャ以外のフォルダを追加する。
                            If _tSetting.BackupKind = CommonVB.CommonFunc.enmBackupKind.ドキュメント Then
                                ' When listing Documents, the Music and Pictures folders are
                                ' skipped.
                                If cDirectory.FullName = Environment.GetFolderPath(Environment.SpecialFolder.MyMusic) Or cDirectory.FullName = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures) Then
                                    intDel += 1
                                Else
                                    If _isOnlyFile = False Then
                                        If CommonVB.CommonFunc.AddItemToListView2(blnChange, cDirectory.FullName, cDirectory.LastWriteTime, itmdata, Me.ImageListForIcon, lstApp, cnt) = False Then
                                            intDel += 1
                                        End If
                                    End If
                                End If

                            Else
                                If _isOnlyFile = False Then
                                    If CommonVB.CommonFunc.AddItemToListView2(blnChange, cDirectory.FullName, cDirectory.LastWriteTime, itmdata, Me.ImageListForIcon, lstApp, cnt) = False Then
                                        intDel += 1
                                    End If
                                End If
                            End If

                        End If

                    End If
                End If


            Next

            For Each cFileinfo As FileInfo In cDI.GetFiles

                ' Each ExceptExt pattern, which may hold wildcards, is expanded against the listed
                ' folder. A file whose name matches one of the results, compared in lowercase, is
                ' counted in intDel and skipped through the GoTo, so a pattern such as *.tmp drops
                ' a.TMP.
                For intCount As Integer = 0 To _tMain.ExceptExt.Count - 1
                    'ワイルドカードが入ったエントリを含むsave.csv等を除外する

                    Dim strExcepts() As String = Nothing

                    strExcepts = Directory.GetFiles(cDI.FullName, _tMain.ExceptExt(intCount))

                    If strExcepts Is Nothing Then
                        Exit For
                    End If

                    For intNo As Integer = 0 To strExcepts.Length - 1
                        If Path.GetFileName(strExcepts(intNo)).ToLower = cFileinfo.Name.ToLower Then
                            intDel += 1
                            GoTo CONTINUE_Next
                        End If
                    Next

                Next

                'システムファイルで除外されていない時はファイルを追加する
                If (cFileinfo.Attributes And FileAttributes.System) <> FileAttributes.System Then
                    If CommonVB.CommonFunc.AddItemToListView2(blnChange, cFileinfo.FullName, cFileinfo.LastWriteTime, itmdata, Me.ImageListForIcon, lstApp, cnt) = False Then
                        intDel += 1
                    End If
                Else
                    intDel += 1
                End If

CONTINUE_Next:

            Next

            ' Trims the slots left for skipped entries, so AddRange receives only filled items.
            If intDel > 0 Then
                Array.Resize(itmdata, itmdata.Length - intDel)
            End If

            ' BeginUpdate and EndUpdate wrap the bulk add so the ListView is redrawn once.
            ListViewExclude.BeginUpdate()

            ListViewExclude.Items.Clear()
            ListViewExclude.Items.AddRange(itmdata)
            ListViewExclude.EndUpdate()

            ' Each saved folder entry unchecks the first folder item whose text matches, ignoring
            ' case. File items are not touched because of the Name "0" test. DoEvents lets the UI
            ' process messages between entries.
            For Each item As String In _tSetting.RejectFolder
                For intIdx As Integer = 0 To Me.ListViewExclude.Items.Count - 1
                    If Me.ListViewExclude.Items(intIdx).Name = "0" AndAlso Me.ListViewExclude.Items(intIdx).Text.ToLower = item.ToLower Then
                        Me.ListViewExclude.Items(intIdx).Checked = False
                        Exit For
                    End If
                Next
                Application.DoEvents()
            Next

            ' Does the same for saved file entries, matching only items named "1".
            For Each item As String In _tSetting.RejectFile
                For intIdx As Integer = 0 To Me.ListViewExclude.Items.Count - 1
                    If Me.ListViewExclude.Items(intIdx).Name = "1" AndAlso Me.ListViewExclude.Items(intIdx).Text.ToLower = item.ToLower Then
                        Me.ListViewExclude.Items(intIdx).Checked = False
                        Exit For
                    End If
                Next
                Application.DoEvents()
            Next

            itmdata = Nothing
            Cursor = Cursors.Default

        Catch ex As Exception
            ' The original exception is not kept. Only its message and this method's name reach
            ' tmrOneShot_Tick.
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            cDI = Nothing
        End Try

    End Sub
  
End Class

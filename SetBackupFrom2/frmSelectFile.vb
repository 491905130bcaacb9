' Shows a dialog listing the files directly inside one folder and reports back, through the
' SendRejectData event, the ones the user leaves unchecked. Load disables the form and starts a
' one-shot timer, and the timer's Tick calls DispItems, which fills the list view. DispItems skips
' files matched by the main settings' ExceptExt patterns and files with the System attribute. It
' then unchecks the files already named in the setting's RejectFile list. Apply gathers the
' unchecked items, raises the event with the displayed folder, and closes the form.
Option Explicit On
Option Strict On
Imports CommonVB
Imports CommonVB.CommonFunc
Public Class frmSelectFile
    ''' <summary>
    ''' Carries the displayed folder and the Text of each unchecked item whose Name is "1"; the list
    ''' is empty when every such item is checked.
    ''' </summary>
    Public Event SendRejectData(ByVal dispFolder As String, ByVal lstFile As List(Of String))
    Private _tMain As ReadWriteXML.ReadWriteConfigXML.clsSettingMain
    Private _tSetting As ReadWriteXML.ReadWriteConfigXML.clsSetting
    Private _dispPath As String = ""
    Private _dispBase As String = ""
    ''' <summary>
    ''' Shared by all columns, so the direction keeps toggling even when the user switches to a
    ''' different column.
    ''' </summary>
    Private _ListViewSortOrder As SortOrder = SortOrder.None
    Public Sub New(ByVal tMain As ReadWriteXML.ReadWriteConfigXML.clsSettingMain, _
                   ByRef tSet As ReadWriteXML.ReadWriteConfigXML.clsSetting, ByVal dispPath As String, ByVal dispBase As String)
        InitializeComponent()
        _tMain = tMain.CloneCopy
        _tSetting = tSet.CloneCopy
        _dispPath = dispPath
        _dispBase = dispBase
    End Sub
    Private Sub frmSelectFile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The icon comes from the "iconLB" object of _rm when it is set, otherwise from the
            ' built-in resource.
            If _rm IsNot Nothing Then
                Me.Icon = DirectCast(_rm.GetObject("iconLB"), System.Drawing.Icon)
            Else
                Me.Icon = My.Resources.AirBackIcon
            End If
            ' Disabling the form and deferring DispItems to the timer lets the form appear before
            ' the folder is listed; Tick re-enables it.
            Me.Enabled = False
            Me.Cursor = Cursors.WaitCursor
            Me.tmrOneShot.Enabled = True
        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub ListViewExclude_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListViewExclude.ColumnClick
        Try
            ' None and Ascending both go to Descending, and Descending goes to Ascending, so
            ' clicks run Descending, Ascending, Descending and so on.
            Select Case _ListViewSortOrder
                Case SortOrder.None
                    _ListViewSortOrder = SortOrder.Descending
                Case SortOrder.Ascending
                    _ListViewSortOrder = SortOrder.Descending
                Case SortOrder.Descending
                    _ListViewSortOrder = SortOrder.Ascending
            End Select
            ' Clicking any column other than 0 or 1 passes dtNon.
            Dim enmSort As ListViewItemComparer.enmSortItem = ListViewItemComparer.enmSortItem.dtNon
            Select Case e.Column
                Case 0
                    enmSort = ListViewItemComparer.enmSortItem.strFileName
                Case 1
                    enmSort = ListViewItemComparer.enmSortItem.iSize
            End Select
            ' Assigning a sorter sorts the items at once; clearing it straight after keeps later
            ' item changes from re-sorting the list.
            Me.ListViewExclude.ListViewItemSorter = _
                    New ListViewItemComparer(e.Column, _ListViewSortOrder, enmSort)
            Me.ListViewExclude.ListViewItemSorter = Nothing
        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAllCancel.Click, btnAllCheck.Click
        Try
            Dim checkValue As Boolean
            ' Both buttons share this handler, and the branch is chosen by which button raised the
            ' click.
            Select Case True
                Case sender Is btnAllCheck
                    checkValue = True
                Case sender Is btnAllCancel
                    checkValue = False
            End Select
            For Each item As ListViewItem In Me.ListViewExclude.Items
                item.Checked = checkValue
            Next
        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Try
            Dim rejFiles As New List(Of String)
            For Each item As ListViewItem In Me.ListViewExclude.Items
                ' Only items named "1" can be rejected; unchecked items with any other Name are
                ' ignored.
                If item.Name = "1" And item.Checked = False Then
                    rejFiles.Add(item.Text)
                End If
            Next
            ' The event is raised before Close, so handlers run while the form still exists.
            RaiseEvent SendRejectData(_dispPath, rejFiles)
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Private Sub tmrOneShot_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrOneShot.Tick
        ' The timer is stopped first so the listing runs only once.
        tmrOneShot.Enabled = False
        Try
            DispItems()
        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' These lines run even when DispItems throws, because its exception is caught and shown
        ' just above.
        Me.Cursor = Cursors.Default
        Me.Enabled = True
    End Sub
    Private Sub DispItems()
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Items and icons from an earlier listing are dropped before rebuilding.
            Me.ListViewExclude.Items.Clear()
            Me.ImageListForIcon.Images.Clear()
            Dim dirList As System.IO.DirectoryInfo = Nothing
            dirList = New System.IO.DirectoryInfo(AddFolderSlash(_dispPath))
            ' A missing folder or a folder with no files leaves the list empty.
            If dirList.Exists = False Then
                Exit Sub
            End If
            If dirList.GetFiles.Length = 0 Then
                Exit Sub
            End If
            Dim checkF As Boolean = True
            Dim icons As New List(Of IntPtr)
            Dim items As ListViewItem() = Nothing
            Dim searchFiles() As String = Nothing
            Dim dispBackupPath As String
            ' For each file, every ExceptExt pattern is searched in the same folder. A
            ' case-insensitive name match jumps to loopCon and skips the file. For example, the
            ' pattern "*.tmp" returns "A.TMP", so the file a.tmp is never listed.
            For Each f As System.IO.FileInfo In dirList.GetFiles
                For i As Integer = 0 To _tMain.ExceptExt.Count - 1
                    searchFiles = Nothing
                    searchFiles = System.IO.Directory.GetFiles(dirList.FullName, _tMain.ExceptExt(i))
                    If searchFiles Is Nothing Then
                        Exit For
                    End If
                    For j As Integer = 0 To searchFiles.Length - 1
                        If System.IO.Path.GetFileName(searchFiles(j)).ToLower = f.Name.ToLower Then
                            GoTo loopCon
                        End If
                    Next
                Next
                ' Files that pass the pattern check are appended to items, with their icons,
                ' unless they have the System attribute.
                If (f.Attributes And IO.FileAttributes.System) <> IO.FileAttributes.System Then
                    AddItemToListView(checkF, f.FullName, f.LastWriteTime, items, Me.ImageListForIcon, icons, 0)
                Else
                End If
loopCon:
            Next
            Me.ListViewExclude.BeginUpdate()
            ' Items are added inside BeginUpdate/EndUpdate so the control redraws once.
            Me.ListViewExclude.Items.Clear()
            ' Items stays Nothing when every file was skipped.
            If items Is Nothing Then
                Me.ListViewExclude.EndUpdate()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            Me.ListViewExclude.Items.AddRange(items)
            Me.ListViewExclude.EndUpdate()
            dispBackupPath = ""
            ' Each reject entry unchecks at most one listed item; the inner loop stops at the
            ' first match.
            For Each fList As String In _tSetting.RejectFile
                For i As Integer = 0 To ListViewExclude.Items.Count - 1
                    '↓2.2 対応
                    If _dispBase.StartsWith("<") Then
                        dispBackupPath = _dispBase
                        dispBackupPath = Replace(dispBackupPath, "<", "")
                        dispBackupPath = Replace(dispBackupPath, ">", "")
                        dispBackupPath = "\\" & Environment.MachineName & "\" & dispBackupPath
                    Else
                        dispBackupPath = _dispBase
                    End If
                    '↑
                    If Me.ListViewExclude.Items.Item(i).Name = "1" Then
                        ' The item matches when the displayed folder joined with its name equals
                        ' the backup base joined with the reject entry, compared
                        ' case-insensitively.
                        If System.IO.Path.Combine(_dispPath, Me.ListViewExclude.Items.Item(i).Text).ToLower = System.IO.Path.Combine(dispBackupPath, fList).ToLower Then
                            Me.ListViewExclude.Items.Item(i).Checked = False
                            Exit For
                        End If
                    End If
                Next
            Next
            items = Nothing
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ' Errors are rethrown with this method's name appended, and tmrOneShot_Tick shows them
            ' in a message box.
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            ' Restores the cursor on every exit, including the early Exit Sub returns.
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class

' Shows the files directly inside one folder so the user can tick which ones to reject, and
' returns the choice through the SendRejectData event. Load disables the form and starts a
' one-shot timer, so the window appears before the slow scan in DispItems runs. DispItems skips
' system files and files matched by the main setting's reject names, then clears the check on
' items that match the setting's reject file entries. Apply builds parallel name and flag lists,
' raises the event with the display path, and closes the form.
Imports CommonVB
Imports RWSettingFiles = ReadWriteSettingFiles.ReadWriteSettingFiles


Public Class frmSelectFile
  ''' <summary>
  ''' lstFile and lstFlag are parallel lists of equal length, with one entry per list item in
  ''' display order.
  ''' </summary>
  Public Event SendRejectData(ByVal dispFolder As String, ByVal lstFile As List(Of String), ByVal lstFlag As List(Of Boolean))
  Private _tMain As RWSettingFiles.typSettingMain
  Private _tSetting As RWSettingFiles.typSetting
  Private _dispPath As String = ""
  Private _dispBase As String = ""
  ''' <summary>
  ''' Starts at None, so the first column click sorts descending.
  ''' </summary>
  Private _ListViewSortOrder As SortOrder = SortOrder.None

  Public Sub New(ByVal tMain As RWSettingFiles.typSettingMain, ByRef tSet As RWSettingFiles.typSetting, ByVal dispPath As String, ByVal dispBase As String)
    ' この呼び出しは、デザイナで必要です。
    InitializeComponent()

    _tMain = tMain.CloneCopy()
    _tSetting = tSet.CloneCopy()

    ' InitializeComponent() 呼び出しの後で初期化を追加します。
    _dispPath = dispPath
    _dispBase = dispBase
  End Sub

#Region " イベント処理 "

  Private Sub frmSelectFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Try
      Me.Enabled = False
      Application.UseWaitCursor = True

      Me.tmrOneShot.Enabled = True
    Catch ex As Exception
      MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.Name + ":" + ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Try
  End Sub

  Private Sub ListViewExclude_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListViewExclude.ColumnClick
    Try
      ' From None or Ascending the order goes to Descending, and from Descending it goes back to
      ' Ascending, so each click flips the direction.
      Select Case _ListViewSortOrder
        Case SortOrder.None
          _ListViewSortOrder = SortOrder.Descending
        Case SortOrder.Ascending
          _ListViewSortOrder = SortOrder.Descending
        Case SortOrder.Descending
          _ListViewSortOrder = SortOrder.Ascending
      End Select
      Dim enmSortItem As ListViewItemComparer.enmSortItem = ListViewItemComparer.enmSortItem.NotSet
      Select Case e.Column
        ' Column 0 compares by last update and column 1 by size; any other column leaves NotSet
        ' for the comparer.
        Case 0 : enmSortItem = ListViewItemComparer.enmSortItem.FolderFileLastUpdate
        Case 1 : enmSortItem = ListViewItemComparer.enmSortItem.FileSize
        Case Else
      End Select
      Me.ListViewExclude.ListViewItemSorter = New ListViewItemComparer(e.Column, _ListViewSortOrder, enmSortItem)
      ' Assigning a sorter sorts the items at once; clearing it afterwards keeps that order
      ' without re-sorting items added later.
      Me.ListViewExclude.ListViewItemSorter = Nothing

    Catch ex As Exception
      MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.Name + ":" + ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  Private Sub btnAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllCancel.Click, btnAllCheck.Click
    Try
      Dim bFlag As Boolean

      ' Both buttons share this handler, and the sender decides whether every item is checked or
      ' unchecked.
      Select Case True
        Case sender Is Me.btnAllCheck
          bFlag = True
        Case sender Is Me.btnAllCancel
          bFlag = False
      End Select
      For Each itm As ListViewItem In Me.ListViewExclude.Items
        itm.Checked = bFlag
      Next

    Catch ex As Exception
      MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.Name + ":" + ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Try
  End Sub

  Private Sub btnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApply.Click
    Try
      Dim lstRejectFile As New List(Of String)
      Dim lstFlag As New List(Of Boolean)

      For Each itm As ListViewItem In Me.ListViewExclude.Items
        lstRejectFile.Add(itm.Text)
        lstFlag.Add(False)

        ' Only items named "1" can be flagged; other items are reported as False even when they
        ' are checked.
        If itm.Name = "1" And itm.Checked = True Then
          lstFlag(lstFlag.Count - 1) = True
        End If
      Next

      RaiseEvent SendRejectData(_dispPath, lstRejectFile, lstFlag)
      Me.Close()

    Catch ex As Exception
      MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.Name + ":" + ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Try
  End Sub

  Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    Me.Close()
  End Sub

  Private Sub tmrOneShot_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrOneShot.Tick
    ' The timer is stopped first so that the scan runs only once.
    Me.tmrOneShot.Enabled = False
    Try
      DispItems()
    Catch ex As Exception
      MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.Name + ":" + ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try

    ' The form is re-enabled even after an error, because the error is shown inside the Try block
    ' above.
    Application.UseWaitCursor = False
    Me.Enabled = True
  End Sub

#End Region

#Region " 一覧表示 "

  Private Sub DispItems()
    Try
      Me.Cursor = Cursors.WaitCursor
      Me.ListViewExclude.Items.Clear()
      Me.ImageListForIcon.Images.Clear()

      Dim dirBase As System.IO.DirectoryInfo = Nothing
      dirBase = New System.IO.DirectoryInfo(CommonFunc.AddFolderSlash(_dispPath))
      ' A missing or empty folder leaves the list cleared.
      If dirBase.Exists = False Then Exit Sub
      If dirBase.GetFiles.Length = 0 Then Exit Sub

      Dim bError As Boolean = True
      Dim lstIconShellHandle As New List(Of IntPtr)
      Dim lvItem As ListViewItem() = Nothing
      Dim ResizeCnt As Integer = 0
      For Each finf As System.IO.FileInfo In dirBase.GetFiles
        ' For "a.TXT" the lookup tries "a.txt" and then "*.txt"; a match on either, or the System
        ' attribute, skips the file.
        If (finf.Attributes And IO.FileAttributes.System) <> IO.FileAttributes.System AndAlso _
            _tMain.RejectFileName.IndexOf(finf.Name.ToLower) < 0 AndAlso _
            _tMain.RejectFileName.IndexOf("*" + IO.Path.GetExtension(finf.Name).ToLower) < 0 Then
          ' ResizeCnt counts each file that produced no item, whether it was skipped or failed to
          ' add.
          If CommonFunc.AddItemToListView(bError, finf.FullName, finf.LastWriteTime, lvItem, Me.ImageListForIcon, lstIconShellHandle) = False Then
            ResizeCnt += 1
          End If
        Else
          ResizeCnt += 1
        End If
      Next
      If lvItem Is Nothing Then Exit Sub
      If ResizeCnt > 0 Then
        ' Trims ResizeCnt slots from the end: with Length 10 and ResizeCnt 3, the new upper bound
        ' is 6, which leaves 7 items.
        ReDim Preserve lvItem(lvItem.Length - ResizeCnt - 1)
      End If

      Me.ListViewExclude.BeginUpdate()
      Me.ListViewExclude.Items.Clear()
      Me.ListViewExclude.Items.AddRange(lvItem)
      Me.ListViewExclude.EndUpdate()

      Dim tmpStr As String = ""
      For Each str As String In _tSetting.RejectFile
        For intc As Integer = 0 To Me.ListViewExclude.Items.Count - 1
          ' A base written as "<share>" becomes "\\MACHINE\share" for this computer before the
          ' paths are compared.
          If _dispBase.StartsWith("<") Then
            tmpStr = _dispBase
            tmpStr = Replace(tmpStr, "<", "")
            tmpStr = Replace(tmpStr, ">", "")
            tmpStr = "\\" + System.Environment.MachineName + "\" + tmpStr
          Else
            tmpStr = _dispBase
          End If
          ' Both full paths are lowercased, so the match ignores case; the first match clears that
          ' item and stops scanning for this entry.
          If Me.ListViewExclude.Items.Item(intc).Name = "1" AndAlso _
              System.IO.Path.Combine(_dispPath, Me.ListViewExclude.Items.Item(intc).Text).ToLower = System.IO.Path.Combine(tmpStr, str).ToLower Then
            Me.ListViewExclude.Items.Item(intc).Checked = False
            Exit For
          End If
        Next
      Next

      lvItem = Nothing
      Me.Cursor = Cursors.Default

    Catch ex As Exception
      ' Errors are rethrown with the method name so that the timer handler can display them.
      Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message)
    Finally
      ' Also restores the cursor when an early Exit Sub skips the reset above.
      Me.Cursor = Cursors.Default
    End Try
  End Sub

#End Region

End Class

' Searches the backup tree under a backup root for files and folders whose names match typed
' keywords and, optionally, whose last-write date falls in a range, then restores or deletes the
' selected results. The caller constructs the form with its settings objects and sets the
' write-only properties before showing it. Load turns the backed-up object's original path into a
' search template with a "**" generation placeholder. Search expands that placeholder for
' generations 00 to 99, walks each folder recursively and adds matching rows to ListViewResult.
' Restore and delete read those rows back into pipe-delimited lists for RestoreOrDelete. The
' search loops poll the shared _isSearchCanceled flag while pumping messages.
Imports System.IO
Imports CommonVB
Imports CommonVB.CommonFunc
Imports CommonVB.ListViewItemComparer
Imports ReadWriteXML.ReadWriteConfigXML

Public Class frmSearch
#Region " Const "
#End Region
#Region " Globals "
    ''' <summary>
    ''' Handed on unchanged to DoCheckMedia and RestoreOrDelete; the two Media objects are read here
    ''' only by DoCheckMedia during restore.
    ''' </summary>
    Public _tSettingMain As clsSettingMain = Nothing
    Public _tSeparateSettings As clsSeparateSettings = Nothing
    Public _tSettingMainMedia As clsSettingMain = Nothing
    Public _tSeparateSettingsMedia As clsSeparateSettings = Nothing
#End Region
#Region " Form Property "
    ''' <summary>
    ''' Only stores its arguments. Load reads _tSeparateSettings.tSetting(_tSettingIndex), so
    ''' SetSubIndex and the path properties must be set between construction and showing the form.
    ''' </summary>
    Sub New(ByVal logPath As String, _
            ByVal tSettingMain As clsSettingMain, _
            ByVal tSeparateSettings As clsSeparateSettings, _
            ByVal tSettingMainMedia As clsSettingMain, _
            ByVal tSeparateSettingsMedia As clsSeparateSettings, _
            ByVal onedayPassword As String, _
            ByVal eMode As SettingRestore.enmModeRestore, _
            ByVal isDomain As Boolean, _
            ByVal iconList As ImageList, _
            ByVal listExt As List(Of String))

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        _logPath = logPath
        _tSettingMain = tSettingMain
        _tSeparateSettings = tSeparateSettings
        _tSettingMainMedia = tSettingMainMedia
        _tSeparateSettingsMedia = tSeparateSettingsMedia
        _onedayPassword = onedayPassword
        _emode = eMode
        _isDomain = isDomain
        _ImageListForIcon = iconList
        _listExt = listExt
    End Sub
    ''' <summary>
    ''' Path of the backed-up object as the caller gives it; Load rewrites it in place into the tail
    ''' that follows the generation folder.
    ''' </summary>
    Dim _SetStartPath As String = ""
    Dim _SetSettingPath As String = ""
    Dim _SetBackupPath As String = ""
    ''' <summary>
    ''' Used only as an argument to DoCheckMedia when restoring.
    ''' </summary>
    Friend WriteOnly Property SetSettingPath() As String
        Set(ByVal value As String)
            _SetSettingPath = value
        End Set
    End Property
    ''' <summary>
    ''' Backup root. Load builds _BasePath from it, SearchAndDisp stops silently if it does not
    ''' exist, and SearchFile strips its RI\$AFS form from found paths.
    ''' </summary>
    Friend WriteOnly Property SetBackupPath() As String
        Set(ByVal value As String)
            _SetBackupPath = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in _tSeparateIndex, which indexes _tSettingMain.tSeparateFile to get the destination
    ''' root Dst.
    ''' </summary>
    Friend WriteOnly Property SetMainIndex() As Integer
        Set(ByVal value As Integer)
            _tSeparateIndex = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in _tSettingIndex, which indexes _tSeparateSettings.tSetting for the share flags,
    ''' RejectFolder list and logPrefix.
    ''' </summary>
    Friend WriteOnly Property SetSubIndex() As Integer
        Set(ByVal value As Integer)
            _tSettingIndex = value
        End Set
    End Property
    Friend WriteOnly Property SetStartPath() As String
        Set(ByVal value As String)
            _SetStartPath = value
        End Set
    End Property
#End Region
#Region " Form Load "
    ''' <summary>
    ''' Text of txtFreeWord at load time. A keyword equal to it counts as no keyword.
    ''' </summary>
    Dim _SaveHint As String = ""
    ''' <summary>
    ''' Becomes True only at the end of a Load that succeeded, so TextChanged ignores text set
    ''' before then.
    ''' </summary>
    Dim _IsLoaded As Boolean = False
    Dim _tSeparateIndex As Integer = 0
    Dim _tSettingIndex As Integer = 0
    Dim _BasePath As String = ""
    Dim _onedayPassword As String = ""
    Dim _emode As SettingRestore.enmModeRestore = SettingRestore.enmModeRestore.AirBack
    Dim _isDomain As Boolean
    ''' <summary>
    ''' Flipped on each column click. The first click from None gives Descending.
    ''' </summary>
    Dim _ListViewSortOrder As SortOrder = SortOrder.None
    Dim _logPath As String = ""
    Dim _ImageListForIcon As ImageList = Nothing
    ''' <summary>
    ''' Extensions in the order of the icons in _ImageListForIcon; DispListViewItem uses an
    ''' extension's position in this list as the icon index.
    ''' </summary>
    Dim _listExt As List(Of String) = Nothing

    Private Sub frmSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If _rm IsNot Nothing Then
                Me.Icon = DirectCast(_rm.GetObject("iconLB"), Icon)
            Else
                Me.Icon = My.Resources.AirBackIcon
            End If
            ' Must be set before rows are added so the ImageIndex values from DispListViewItem
            ' resolve against this list.
            ListViewResult.SmallImageList = _ImageListForIcon
            ' Empty date boxes mean the end of the range is open, so the search starts without
            ' date bounds.
            txtYearS.Text = ""
            txtYearE.Text = ""
            txtMonthS.Text = ""
            txtMonthE.Text = ""
            txtDayS.Text = ""
            txtDayE.Text = ""
            ' Captured before _IsLoaded is set, so the hint text itself never counts as user
            ' input.
            _SaveHint = txtFreeWord.Text
            ' UNC path. Example for a non-share source: "\\srv\data\dir" loses its leading "\\"
            ' and becomes "srv\data\dir" under the NP branch. Replace removes every "\\" in the
            ' string, not only the leading one.
            If _tSeparateSettings.tSetting(_tSettingIndex).BackupObject.StartsWith("\\") Then
                Select Case _tSeparateSettings.tSetting(_tSettingIndex).myShare
                    Case False
                        _BasePath = GetTargetBase(enmRX77SourceType.Network, _SetBackupPath)
                        _SetStartPath = _SetStartPath.Replace("\\", "")
                    Case True
                        ' Sub-PC share: the first segment is also dropped. "\\pc\share\dir"
                        ' becomes "pc\share\dir", splits to pc, share, dir, and rebuilds from
                        ' index 1 as "share\dir\".
                        _BasePath = GetTargetBase(enmRX77SourceType.SubPC, _SetBackupPath)
                        _SetStartPath = _SetStartPath.Replace("\\", "")
                        Dim tmp As String() = Split(_SetStartPath, "\")
                        _SetStartPath = ""
                        For lp As Integer = 1 To tmp.Length - 1
                            _SetStartPath &= tmp(lp) & "\"
                        Next
                End Select
                ' Drops the trailing separator left by the rebuild loop above, so "share\dir\"
                ' ends as "share\dir".
                If _SetStartPath.EndsWith("\") Then
                    _SetStartPath = _SetStartPath.Substring(0, _SetStartPath.Length - 1)
                End If
            Else
                ' Mapped network drive: the path is turned into its UNC form first, then handled
                ' like the non-share UNC case under NP.
                If _tSeparateSettings.tSetting(_tSettingIndex).isNetworkDrive Then
                    _BasePath = GetTargetBase(enmRX77SourceType.Network, _SetBackupPath)
                    _SetStartPath = GetUNCFromFullPath(_SetStartPath)
                    _SetStartPath = _SetStartPath.Replace("\\", "")
                Else
                    ' A kindSfs above zero selects the SF area; zero or less selects the local LD
                    ' area.
                    If _tSeparateSettings.tSetting(_tSettingIndex).kindSfs > 0 Then
                        _BasePath = GetTargetBase(enmRX77SourceType.SFS, _SetBackupPath)
                    Else
                        _BasePath = GetTargetBase(enmRX77SourceType.lcl, _SetBackupPath)
                    End If
                    ' Removes the drive colon so the drive letter becomes a folder name. "C:\Data"
                    ' becomes "C\Data".
                    _SetStartPath = _SetStartPath.Replace(":\", "\")
                End If
            End If
            ' The template is base, "**\", then the start tail, for example
            ' ...\RI\$AFS\LD\**\C\Data. SearchAndDisp replaces "**" with a two-digit generation
            ' number.
            txtSearchPath.Text = AddFolderSlash(_BasePath) & "**\" & _SetStartPath
            ' Default restore target is RESTORE_RI plus today's yyyyMMdd under the desktop. The
            ' date is fixed when the form loads.
            txtRestoreFolderPath.Text = Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), RESTORE_RI & "\" & Now.ToString("yyyyMMdd"))
            ReadjustSplitContainerForDpi(SplitContainer1)
            ReadjustSplitContainerForDpi(SplitContainer2)
            ' Set last, so if any step above throws, _IsLoaded stays False and TextChanged never
            ' recolors the keyword box.
            _IsLoaded = True
        Catch ex As Exception
            ' Every handler reports errors as class name, ":", method name, then the message.
            ' SearchAndDisp and its helpers rethrow so that their caller's handler shows them this
            ' way.
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodInfo.GetCurrentMethod.Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the backup root plus RI\$AFS plus a two-letter area code: LD local, NP network, SP
    ''' sub PC, SF for the SFS kind. Any other value, or an exception, gives "". SearchFile reads
    ''' the same two letters back from found paths to recover the source type.
    ''' </summary>
    Public Function GetTargetBase(ByVal eRX77Source As enmRX77SourceType, ByVal BackupFolder As String) As String
        Dim retStr As String
        Try
            Dim BaseFolder As String = AddFolderSlash(BackupFolder) & "RI\$AFS"
            Select Case eRX77Source
                Case enmRX77SourceType.lcl
                    retStr = BaseFolder & "\LD"
                Case enmRX77SourceType.Network
                    retStr = BaseFolder & "\NP"
                Case enmRX77SourceType.SubPC
                    retStr = BaseFolder & "\SP"
                Case enmRX77SourceType.SFS
                    retStr = BaseFolder & "\SF"
                Case Else
                    retStr = ""
            End Select

        Catch ex As Exception
            retStr = ""
        End Try
        Return retStr
    End Function
#End Region
#Region " txtFreeWord_KeyPress "
    ''' <summary>
    ''' Blocks typed characters that are invalid in file names. Backspace, "*" (wildcard) and ":"
    ''' (keyword separator split in btnDoSearch) always pass, and nothing is blocked while Ctrl is
    ''' held, so shortcuts such as paste still work.
    ''' </summary>
    Private Sub txtFreeWord_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFreeWord.KeyPress
        Try
            If e.KeyChar = ControlChars.Back Then Exit Sub
            If e.KeyChar = "*" Then Exit Sub
            If e.KeyChar = ":" Then Exit Sub
            If (ModifierKeys And Keys.Control) = Keys.Control Then Exit Sub
            ' Every invalid character is checked and matching any one of them sets Handled, which
            ' drops the keystroke.
            Dim invalidChars As Char() = System.IO.Path.GetInvalidFileNameChars()
            For Each badChar As Char In invalidChars
                If e.KeyChar = badChar Then
                    e.Handled = True
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodInfo.GetCurrentMethod.Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#Region " txtFreeWord_TextChanged "
    Private Sub txtFreeWord_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFreeWord.TextChanged
        Try
            If Not _IsLoaded Then Exit Sub
            ' Turns the text black once it differs from the hint. This handler only ever sets
            ' black.
            If txtFreeWord.Text <> _SaveHint Then
                txtFreeWord.ForeColor = Color.Black
            End If
        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodInfo.GetCurrentMethod.Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#Region " txtFreeWord_MouseClick "
    Private Sub txtFreeWord_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtFreeWord.MouseClick
        Try
            ' Clears the box on click only when it still holds exactly this placeholder sentence.
            ' Errors here are ignored.
            If txtFreeWord.Text = "ここに検索キーワードを入力してください" Then
                txtFreeWord.Text = txtFreeWord.Text.Replace("ここに検索キーワードを入力してください", "")
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region " btnDoRestore_Click "
    ''' <summary>
    ''' Created fresh for each restore or delete and disposed once DoAction returns.
    ''' </summary>
    Public WithEvents _RestoreOrDelete As RestoreOrDelete
    Private Sub btnDoRestore_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDoRestore.Click
        Try
            ' rdbRestoreSelect2 means restore into the chosen folder, which then may not be empty.
            If rdbRestoreSelect2.Checked Then
                If txtRestoreFolderPath.Text = "" Then
                    MessageBox.Show(Me, "任意フォルダが指定されていません。", TITLE_ATTENTION, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            End If
            ' Selected rows are gathered in their current display order; that order is the order
            ' of the restore list.
            Dim SelectedListViewItems As New List(Of ListViewItem)
            For Each lvi As ListViewItem In ListViewResult.Items
                If lvi.Selected Then
                    SelectedListViewItems.Add(lvi)
                End If
            Next
            If SelectedListViewItems.Count = 0 Then
                MessageBox.Show(Me, "リストア対象の行を選択してください。", TITLE_ATTENTION, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            Dim restoreTo As String = ""
            Select Case _emode
                Case enmModeRestore.AirBack
                    restoreTo = _tSettingMain.tSeparateFile(_tSeparateIndex).Dst
                Case enmModeRestore.AirBackRestore
                    restoreTo = ChangeRealPath(_tSettingMain.tSeparateFile(_tSeparateIndex).Dst)
            End Select
            ' Restore root Dst plus RI\$AFS, handed to DoCheckMedia.
            Dim BaseFolder As String = System.IO.Path.Combine(AddFolderSlash(_tSettingMain.tSeparateFile(_tSeparateIndex).Dst), "RI\$AFS")
            ' A False result from the media check ends the restore before the confirmation prompt.
            If Not DoCheckMedia(_emode, _SetSettingPath, BaseFolder, _tSettingMain, _tSeparateSettings, _tSettingMainMedia, _tSeparateSettingsMedia, _tSettingIndex, _onedayPassword) Then
                Exit Sub
            End If
            If MessageBox.Show(Me, "リストアを実行しますか？", TITLE_CONFIRM, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.Cancel Then
                Exit Sub
            End If
            ' The form stays disabled until DoAction returns. The empty-list branch, the normal
            ' end and the Catch each re-enable it.
            Me.Enabled = False
            Dim restoreList As New clsListForRestoreOrDelete
            restoreList.Clear()
            ' Passed ByRef and counted up by MakeListOfRestore and its recursion, then given to
            ' DoAction as file and folder totals.
            Dim cntF As Long = 0
            Dim cntD As Long = 0
            ' The sub-setting index and its logPrefix go into the first two fields of every
            ' record.
            restoreList.list = MakeListOfRestore(_tSettingIndex, _tSeparateSettings.tSetting(_tSettingIndex).logPrefix, SelectedListViewItems, cntF, cntD)
            ' With nothing to restore, the user is told and no RestoreOrDelete is created.
            If restoreList Is Nothing OrElse restoreList.list.Count = 0 Then
                MessageBox.Show(Me, "リストアできるものがありません。", TITLE_ATTENTION, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Enabled = True
                Exit Sub
            End If
            'リストア実行
            _RestoreOrDelete = New RestoreOrDelete(_emode, _tSeparateSettings, Nothing)
            ' Restore passes False and enmActModeUI.Restore where delete passes True and
            ' enmActModeUI.Delete; rdbRestoreSelect1.Checked is passed in both.
            _RestoreOrDelete.DoAction(_logPath, _isDomain, False, RestoreOrDelete.enmActModeUI.Restore, restoreList.list, Me, _
                                      _tSettingMain.tSeparateFile(_tSeparateIndex).Dst, _tSeparateSettings.tSetting(_tSettingIndex), cntF, cntD, rdbRestoreSelect1.Checked, False, False, False, False)
            '検索インスタンス破棄
            If _RestoreOrDelete IsNot Nothing Then
                ' Disposed here so each click starts with a new RestoreOrDelete instance.
                _RestoreOrDelete.Dispose()
            End If
            If restoreList IsNot Nothing Then
                restoreList.Dispose()
            End If
            ' Logged after DoAction returns; its return value is not read here.
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Operation, Now, AccessLog.AccessLog.enmMessageLevel.None, Me.Name, "frmSearch", 0, 0, 0, "", "リストア実行されました。", "", "", "")
            Me.Enabled = True
        Catch ex As Exception
            ' Re-enables the form on any error, since the normal re-enable below the log line is
            ' skipped.
            Me.Enabled = True
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodInfo.GetCurrentMethod.Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#Region " btnDelete_Click "
    ''' <summary>
    ''' Follows restore, but without the media check or a target folder. It locks controls with
    ''' EnabledControls rather than Me.Enabled, and the Finally unlocks them on every path.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            Dim SelectedListViewItems As New List(Of ListViewItem)
            For Each lvi As ListViewItem In ListViewResult.Items
                If lvi.Selected Then
                    SelectedListViewItems.Add(lvi)
                End If
            Next
            If SelectedListViewItems.Count = 0 Then
                MessageBox.Show(Me, "削除対象の行を選択してください。", TITLE_ATTENTION, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If MessageBox.Show(Me, "削除を実行しますか？", TITLE_CONFIRM, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.Cancel Then
                Exit Sub
            End If
            EnabledControls(False)
            Dim deleteList As New clsListForRestoreOrDelete
            Dim cntF As Long = 0
            Dim cntD As Long = 0
            ' Folder contents are listed before the folder itself, so each folder follows
            ' everything inside it.
            deleteList.list = MakeListOfDelete(SelectedListViewItems, cntF, cntD)
            If deleteList Is Nothing OrElse deleteList.list.Count = 0 Then
                MessageBox.Show(Me, "削除できるものがありません。", TITLE_ATTENTION, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Enabled = True
                Exit Sub
            End If
            '削除実行
            _RestoreOrDelete = New RestoreOrDelete(_emode, _tSeparateSettings, Nothing)
            ' When DoAction returns False, the rows stay in the list.
            Dim result As Boolean = _RestoreOrDelete.DoAction(_logPath, _isDomain, True, RestoreOrDelete.enmActModeUI.Delete, deleteList.list, Me, _
                                             _tSettingMain.tSeparateFile(_tSeparateIndex).Dst, _tSeparateSettings.tSetting(_tSettingIndex), cntF, cntD, rdbRestoreSelect1.Checked, False, False, False, False)
            If _RestoreOrDelete IsNot Nothing Then
                _RestoreOrDelete.Dispose()
            End If
            If deleteList IsNot Nothing Then
                deleteList.Dispose()
            End If
            If result = False Then
                Exit Sub
            End If
            ' Rows are taken off the view only after a delete reported as successful.
            For Each lvi As ListViewItem In ListViewResult.Items
                If lvi.Selected Then
                    lvi.Remove()
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodInfo.GetCurrentMethod.Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs after every outcome, including the early exits above.
            EnabledControls(True)
        End Try
    End Sub
#End Region
#Region " btnClose_Click "
    ''' <summary>
    ''' Closing the form leaves any search results unused.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
#End Region
#Region " rdbRestoreSelect_CheckedChanged "
    ''' <summary>
    ''' Both radio buttons share this handler. Only the button that became checked acts, so the
    ''' event from the one being unchecked changes nothing.
    ''' </summary>
    Private Sub rdbRestoreSelect_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdbRestoreSelect1.CheckedChanged, rdbRestoreSelect2.CheckedChanged
        Try
            Select Case True
                Case sender Is rdbRestoreSelect1
                    If rdbRestoreSelect1.Checked Then
                        ' rdbRestoreSelect1 locks the folder path. Its Checked value is also what
                        ' restore and delete hand to DoAction.
                        btnRestoreOpenFolder.Enabled = False
                        txtRestoreFolderPath.Enabled = False
                    End If
                Case sender Is rdbRestoreSelect2
                    If rdbRestoreSelect2.Checked Then
                        btnRestoreOpenFolder.Enabled = True
                        txtRestoreFolderPath.Enabled = True
                    End If
            End Select
        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodInfo.GetCurrentMethod.Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#Region " btnRestoreOpenFolder_Click "
    ''' <summary>
    ''' The chosen folder gets RESTORE_RI and today's yyyyMMdd appended, the same shape as the
    ''' default set in Load.
    ''' </summary>
    Private Sub btnRestoreOpenFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestoreOpenFolder.Click
        Try
            Dim selectFile As New FolderBrowserDialog
            selectFile.Description = "任意のフォルダを指定してください。"
            selectFile.RootFolder = System.Environment.SpecialFolder.MyComputer
            If selectFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                txtRestoreFolderPath.Text = Path.Combine(selectFile.SelectedPath, RESTORE_RI & "\" & Now.ToString("yyyyMMdd"))
            End If
            selectFile.Dispose()
        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodInfo.GetCurrentMethod.Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#Region " ListViewResult_ColumnClick "
    ''' <summary>
    ''' Setting ListViewItemSorter sorts the rows at once. Clearing it straight after keeps later
    ''' rows from being re-sorted, so DispListViewItem can treat the last item as the one it just
    ''' added.
    ''' </summary>
    Private Sub ListViewResult_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListViewResult.ColumnClick
        Try
            Select Case _ListViewSortOrder
                Case SortOrder.None
                    _ListViewSortOrder = SortOrder.Descending
                Case SortOrder.Ascending
                    _ListViewSortOrder = SortOrder.Descending
                Case SortOrder.Descending
                    _ListViewSortOrder = SortOrder.Ascending
            End Select
            ' Column 0 sorts by name and column 2 by size; every other column passes Nan to the
            ' comparer.
            Dim enumSort As enmSortItem = enmSortItem.Nan
            Select Case e.Column
                Case 0
                    enumSort = enmSortItem.Name
                Case 2
                    enumSort = enmSortItem.Size
            End Select
            Me.ListViewResult.ListViewItemSorter = New ListViewItemComparer(e.Column, _ListViewSortOrder, enumSort)
            '初期化
            Me.ListViewResult.ListViewItemSorter = Nothing
        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodInfo.GetCurrentMethod.Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#Region " chkboxIncludeUpdate_CheckedChanged "
    ''' <summary>
    ''' The date boxes and their separator labels are usable only while the date filter is checked.
    ''' </summary>
    Private Sub chkboxIncludeUpdate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkboxIncludeUpdate.CheckedChanged
        Dim ck As Boolean = chkboxIncludeUpdate.Checked
        txtYearS.Enabled = ck
        txtYearE.Enabled = ck
        txtMonthS.Enabled = ck
        txtMonthE.Enabled = ck
        txtDayS.Enabled = ck
        txtDayE.Enabled = ck
        lblFixSlash1.Enabled = ck
        lblFixSlash2.Enabled = ck
        lblFixSlash3.Enabled = ck
        lblFixSlash4.Enabled = ck
        lblFixFromTo.Enabled = ck
    End Sub
#End Region
#Region " txtUpdate_KeyPress "
    ''' <summary>
    ''' Only digits and Backspace can be typed into the date boxes.
    ''' </summary>
    Private Sub txtUpdate_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtYearS.KeyPress, txtMonthS.KeyPress, txtDayS.KeyPress, txtYearE.KeyPress, txtMonthE.KeyPress, txtDayE.KeyPress
        If (e.KeyChar < "0"c Or e.KeyChar > "9"c) And e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If
    End Sub
#End Region
#Region " txtUpdate_LostFocus "
    Private Sub txtUpdate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtYearS.LostFocus, txtMonthS.LostFocus, txtDayS.LostFocus, txtYearE.LostFocus, txtMonthE.LostFocus, txtDayE.LostFocus
        Dim val As String = DirectCast(sender, TextBox).Text
        ' Empty fields stay empty, meaning that end of the range is open. Other text that is not a
        ' number stays as it is, and 検索開始 refuses it as a date.
        If val.Trim = "" OrElse Not IsNumeric(val) Then Exit Sub
        ' Zero-padding makes the joined yyyyMMdd string eight digits, which SearchFile compares as
        ' text against LastWriteTime in the same format. A year "24" becomes "0024", and a month
        ' "7" becomes "07".
        Select Case True
            Case sender Is txtYearS Or sender Is txtYearE
                DirectCast(sender, TextBox).Text = CInt(val).ToString("0000")
            Case Else
                DirectCast(sender, TextBox).Text = CInt(val).ToString("00")
        End Select
    End Sub
#End Region
#Region " btnDoSearch_Click "
    Private Sub btnDoSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDoSearch.Click
        Try
            If chkboxIncludeUpdate.Checked Then
                ' If any start field is filled, the three must form a valid date joined as
                ' year/month/day; a partly filled start is rejected.
                If txtYearS.Text <> "" Or txtMonthS.Text <> "" Or txtDayS.Text <> "" Then
                    If Not IsDate(txtYearS.Text & "/" & txtMonthS.Text & "/" & txtDayS.Text) Then
                        MessageBox.Show(Me, "検索入力日付を確認してください。", TITLE_ATTENTION, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        txtYearS.Focus()
                        Exit Sub
                    End If
                End If
                ' The same check applies to the end date.
                If txtYearE.Text <> "" Or txtMonthE.Text <> "" Or txtDayE.Text <> "" Then
                    If Not IsDate(txtYearE.Text & "/" & txtMonthE.Text & "/" & txtDayE.Text) Then
                        MessageBox.Show(Me, "検索入力日付を確認してください。", TITLE_ATTENTION, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        txtYearE.Focus()
                        Exit Sub
                    End If
                End If
                ' Order is checked only when all six fields are filled. A start later than the end
                ' is refused.
                If txtYearS.Text <> "" And txtMonthS.Text <> "" And txtDayS.Text <> "" And _
                (txtYearE.Text <> "" And txtMonthE.Text <> "" And txtDayE.Text <> "") Then
                    If CDate(txtYearS.Text & "/" & txtMonthS.Text & "/" & txtDayS.Text) > _
                    CDate(txtYearE.Text & "/" & txtMonthE.Text & "/" & txtDayE.Text) Then
                        MessageBox.Show(Me, "入力日付の大小関係を確認してください。", TITLE_ATTENTION, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        txtYearS.Focus()
                        Exit Sub
                    End If
                End If
            End If
            ' Without the date filter, a keyword is required. With it, an empty keyword is allowed
            ' and later becomes "*".
            If Not chkboxIncludeUpdate.Checked Then
                If txtFreeWord.Text.Trim = "" Or txtFreeWord.Text = _SaveHint Then
                    MessageBox.Show(Me, "検索条件が入力されていません。", TITLE_ATTENTION, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            End If
            ' Also enables the Cancel button, which EnabledControls always sets opposite to the
            ' rest.
            EnabledControls(False)
            ' Each ":"-separated piece is a separate keyword. SearchAndDisp runs a full search for
            ' each one and the results add up.
            Dim keywords As String() = Split(txtFreeWord.Text.Trim, ":")
            If keywords Is Nothing OrElse keywords.Length = 0 Then Exit Sub
            '-----------------------------------
            'これより検索
            '-----------------------------------
            _isSearchCanceled = False
            Me.Cursor = Cursors.WaitCursor
            ' A lone empty or hint keyword becomes "*", which matches every name. An empty piece
            ' among several, such as the middle of "a::b", stays empty, and its pattern ^.*().*$
            ' also matches every name.
            If keywords.Length = 1 Then
                If keywords(0) = "" Or keywords(0) = _SaveHint Then
                    keywords(0) = "*"
                End If
            End If
            ' Dates are passed as joined yyyyMMdd text. An end with all three boxes empty becomes
            ' "", which SearchFile treats as open.
            If chkboxIncludeUpdate.Checked Then
                SearchAndDisp(txtYearS.Text & txtMonthS.Text & txtDayS.Text, _
                              txtYearE.Text & txtMonthE.Text & txtDayE.Text, keywords)
            Else
                SearchAndDisp("", "", keywords)
            End If
            Me.Cursor = Cursors.Default
            ' A cancelled search reports cancellation even if rows were found. Otherwise the
            ' message depends on whether any row was added.
            If _isSearchCanceled Then
                MessageBox.Show(Me, "検索を中止しました。", TITLE_INFO, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Else
                If ListViewResult.Items.Count = 0 Then
                    MessageBox.Show(Me, "検索結果がゼロ件です。", TITLE_INFO, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Else
                    MessageBox.Show(Me, "検索が終了しました。", TITLE_INFO, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End If
            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodInfo.GetCurrentMethod.Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Unlocks controls and restores the cursor after every outcome, including the early
            ' exit after Split.
            EnabledControls(True)
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region
#Region " btnCancelSearch_Click "
    ''' <summary>
    ''' Set by the Cancel button and read between items by SearchAndDisp and SearchFile. The click
    ''' can arrive during a search only because those loops call Application.DoEvents.
    ''' </summary>
    Public _isSearchCanceled As Boolean = False
    Private Sub btnCancelSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelSearch.Click
        _isSearchCanceled = True
    End Sub
#End Region
#Region " EnabledControls "
    ''' <summary>
    ''' Cancel is always the opposite of the other buttons, so it is clickable only while work is
    ''' running.
    ''' </summary>
    Private Sub EnabledControls(ByVal isEnabled As Boolean)
        btnDoSearch.Enabled = isEnabled
        btnCancelSearch.Enabled = Not isEnabled
        btnRestoreOpenFolder.Enabled = isEnabled
        btnDoRestore.Enabled = isEnabled
        btnClose.Enabled = isEnabled
        chkboxIncludeUpdate.Enabled = isEnabled
        txtYearS.Enabled = isEnabled
        txtMonthS.Enabled = isEnabled
        txtDayS.Enabled = isEnabled
        txtYearE.Enabled = isEnabled
        txtMonthE.Enabled = isEnabled
        txtDayE.Enabled = isEnabled
        txtYearS.Enabled = isEnabled
        txtMonthS.Enabled = isEnabled
        txtDayS.Enabled = isEnabled
        txtYearE.Enabled = isEnabled
        txtMonthE.Enabled = isEnabled
        txtDayE.Enabled = isEnabled
        ' When controls are re-enabled, the date boxes follow the date-filter checkbox instead of
        ' the blanket value set above.
        If chkboxIncludeUpdate.Enabled Then
            txtYearS.Enabled = chkboxIncludeUpdate.Checked
            txtMonthS.Enabled = chkboxIncludeUpdate.Checked
            txtDayS.Enabled = chkboxIncludeUpdate.Checked
            txtYearE.Enabled = chkboxIncludeUpdate.Checked
            txtMonthE.Enabled = chkboxIncludeUpdate.Checked
            txtDayE.Enabled = chkboxIncludeUpdate.Checked
        End If
    End Sub
#End Region
#Region " SearchAndDisp "
    ''' <summary>
    ''' The list is cleared only once the backup root exists, and a missing root leaves old rows in
    ''' place. For each keyword the template's "**" is tried as 00 through 99, and every existing
    ''' generation folder is searched. A name matching two keywords appears twice.
    ''' </summary>
    Private Sub SearchAndDisp(ByVal findStart As String, _
                                      ByVal findEnd As String, _
                                      Optional ByVal StrDiv As String() = Nothing)
        Try
            If Not Directory.Exists(AddFolderSlash(_SetBackupPath)) Then
                Exit Sub
            End If
            ListViewResult.Items.Clear()
            Dim serchPathNow As String = ""
            For lp As Integer = 0 To StrDiv.Length - 1
                ' Checked between keywords. SearchFile checks the flag between items as well.
                If _isSearchCanceled Then
                    Exit For
                End If
                Dim generation As Integer = 0
                Do
                    ' Generation 3 turns ...\LD\**\C\Data into ...\LD\03\C\Data; the
                    ' ToString("00") format gives the two-digit folder names.
                    serchPathNow = txtSearchPath.Text.Replace("**", generation.ToString("00"))
                    If Directory.Exists(AddFolderSlash(serchPathNow)) Then
                        SearchFile(serchPathNow, findStart, findEnd, StrDiv(lp).Trim)
                    End If
                    generation += 1
                Loop Until generation > 99
            Next
        Catch ex As Exception
            ' Appends the method name and rethrows; btnDoSearch's handler shows the message.
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub
#End Region
#Region " ChangeRealPath "
    ''' <summary>
    ''' Keeps the first two characters of the running executable's path and swaps them in for the
    ''' first two of srcPath. With the program on "D:\app" and srcPath "E:\Bk", the result is
    ''' "D:\Bk". Any exception, such as a srcPath shorter than two characters, shows an error and
    ''' returns "".
    ''' </summary>
    Private Function ChangeRealPath(ByVal srcPath As String) As String
        Dim tmpPath As String
        Dim RetStr As String
        Try
            tmpPath = Application.ExecutablePath
            RetStr = tmpPath.Substring(0, 2) & srcPath.Substring(2, srcPath.Length - 2)
        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodInfo.GetCurrentMethod.Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
            RetStr = ""
        End Try
        Return RetStr
    End Function
#End Region
#Region " MakeListOfRestore "
    ''' <summary>
    ''' Each record reads indexMain|keyLog|source type|kind|backup path|destination. The destination
    ''' is the item name under the chosen folder, or the bare name when restoring to the original
    ''' place, because Path.Combine with an empty first part returns the second. A folder record
    ''' comes before its contents.
    ''' </summary>
    Private Function MakeListOfRestore(ByVal indexMain As Integer, _
                                       ByVal keyLog As String, _
                                       ByVal SelectedListViewItems As List(Of ListViewItem), _
                                       ByRef cntF As Long, _
                                       ByRef cntD As Long) As List(Of String)
        Dim retList As List(Of String)
        Dim toRestore As String
        Try
            retList = New List(Of String)
            toRestore = ""
            If rdbRestoreSelect2.Checked Then
                toRestore = txtRestoreFolderPath.Text
            End If
            For Each lvi As ListViewItem In SelectedListViewItems
                ' Tag holds the source type that DispListViewItem stored when the row was added.
                Dim eRX77SourceType As enmRX77SourceType = CType(lvi.Tag, enmRX77SourceType)
                Dim itemName As String = lvi.SubItems(0).Text
                Dim itemPath As String = lvi.SubItems(1).Text
                Dim itemSize As String = lvi.SubItems(2).Text
                ' An empty size cell marks a folder, because DispListViewItem writes an empty size
                ' for length -1.
                If itemSize = "" Then
                    retList.Add(indexMain & "|" & keyLog & "|" & eRX77SourceType.ToString & "|" & enmKindFileLOG.FOLDER & "|" & _
                                         Path.Combine(itemPath, itemName) & "|" & _
                                         Path.Combine(toRestore, itemName))
                    cntD += 1

                    ' The row's parent folder is passed as BackupFolder, so contents keep the
                    ' selected folder's name in their destination. With "Docs" under ...\03\C, the
                    ' file ...\03\C\Docs\a.txt maps to the target folder plus Docs\a.txt.
                    ReSerachFolderAndFile(indexMain, keyLog, eRX77SourceType, itemPath, toRestore, Path.Combine(itemPath, itemName), retList, cntF, cntD)
                Else
                    retList.Add(indexMain & "|" & keyLog & "|" & eRX77SourceType.ToString & "|" & enmKindFileLOG.FILE & "|" & _
                                         Path.Combine(itemPath, itemName) & "|" & _
                                         Path.Combine(toRestore, itemName))
                    cntF += 1
                End If
            Next
            Return retList
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Function
#End Region
#Region " MakeListOfDelete "
    ''' <summary>
    ''' Each record reads source type|kind|path; delete records carry no index, log key or
    ''' destination. A selected folder is expanded before its own record, so everything inside comes
    ''' ahead of the folder.
    ''' </summary>
    Private Function MakeListOfDelete(ByVal SelectedListViewItems As List(Of ListViewItem), ByRef cntF As Long, ByRef cntD As Long) As List(Of String)
        Dim retList As List(Of String)
        Try
            retList = New List(Of String)
            For Each lvi As ListViewItem In SelectedListViewItems
                Dim eRX77SourceType As enmRX77SourceType = CType(lvi.Tag, enmRX77SourceType)
                Dim itemName As String = lvi.SubItems(0).Text
                Dim itemPath As String = lvi.SubItems(1).Text
                Dim itemSize As String = lvi.SubItems(2).Text
                If itemSize = "" Then
                    ReSerachFolderAndFileForDelete(eRX77SourceType, Path.Combine(itemPath, itemName), retList, cntF, cntD)
                    retList.Add(eRX77SourceType.ToString & "|" & enmKindFileLOG.FOLDER & "|" & Path.Combine(itemPath, itemName))
                    cntD += 1
                Else
                    retList.Add(eRX77SourceType.ToString & "|" & enmKindFileLOG.FILE & "|" & Path.Combine(itemPath, itemName))
                    cntF += 1
                End If
            Next
            Return retList
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Function
#End Region
#Region " ReSerachFolderAndFileForDelete "
    ''' <summary>
    ''' Walks the tree depth first. It adds the files of StartPath, then recurses into each
    ''' subfolder before adding that subfolder's own record, so the list can be processed top to
    ''' bottom with each folder's contents before the folder. It returns True or throws.
    ''' </summary>
    Private Function ReSerachFolderAndFileForDelete(ByVal eRX77SourceType As enmRX77SourceType, _
                                                    ByVal StartPath As String, _
                                                    ByRef lstTmp As List(Of String), _
                                                    ByRef cntF As Long, _
                                                    ByRef cntD As Long) As Boolean
        Try
            Dim dirInfoForSearch As New System.IO.DirectoryInfo(AddFolderSlash(StartPath))
            For Each fInfo As System.IO.FileInfo In dirInfoForSearch.GetFiles()
                lstTmp.Add(eRX77SourceType.ToString & "|" & enmKindFileLOG.FILE & "|" & fInfo.FullName)
                cntF += 1
            Next
            For Each dirF As System.IO.DirectoryInfo In dirInfoForSearch.GetDirectories
                ReSerachFolderAndFileForDelete(eRX77SourceType, dirF.FullName, lstTmp, cntF, cntD)
                lstTmp.Add(eRX77SourceType.ToString & "|" & enmKindFileLOG.FOLDER & "|" & dirF.FullName)
                cntD += 1
            Next
            Return True
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Function
#End Region
#Region " ReSerachFolderAndFile "
    ''' <summary>
    ''' Same walk as the delete version, but a folder's record is added before its recursion, so
    ''' parents come first. The destination is ToRestore joined with FullName after "BackupFolder\"
    ''' is removed. BackupFolder comes from GetDirectoryName of a FullName, so it is written the
    ''' same way FullName writes the path.
    ''' </summary>
    Private Function ReSerachFolderAndFile(ByVal indexMain As Integer, _
                                           ByVal keyLog As String, _
                                           ByVal eRX77SourceType As enmRX77SourceType, _
                                           ByVal BackupFolder As String, _
                                           ByVal ToRestore As String, _
                                   ByVal StartPath As String, _
                                   ByRef lstTmp As List(Of String), _
                                   ByRef cntF As Long, _
                                   ByRef cntD As Long) As Boolean
        Try
            Dim dirInfoForSearch As New System.IO.DirectoryInfo(AddFolderSlash(StartPath))
            For Each fInfo As System.IO.FileInfo In dirInfoForSearch.GetFiles()
                lstTmp.Add(indexMain.ToString & "|" & keyLog & "|" & _
                           eRX77SourceType.ToString & "|" & enmKindFileLOG.FILE & "|" & _
                           fInfo.FullName & "|" & _
                           Path.Combine(ToRestore, fInfo.FullName.Replace(BackupFolder & "\", "")))
                cntF += 1
            Next
            For Each dirF As System.IO.DirectoryInfo In dirInfoForSearch.GetDirectories
                lstTmp.Add(indexMain.ToString & "|" & keyLog & "|" & _
                           eRX77SourceType.ToString & "|" & enmKindFileLOG.FOLDER & "|" & _
                           dirF.FullName & "|" & _
                           Path.Combine(ToRestore, dirF.FullName.Replace(BackupFolder & "\", "")))
                cntD += 1
                ReSerachFolderAndFile(indexMain, keyLog, eRX77SourceType, BackupFolder, ToRestore, dirF.FullName, lstTmp, cntF, cntD)
            Next
            Return True
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Function
#End Region
#Region " SearchFile "
    ''' <summary>
    ''' Checks every file directly in SearchPath against the keyword and date range, then every
    ''' subfolder. Subfolders listed in RejectFolder are skipped with their whole subtree. Every
    ''' other subfolder is matched on its relative path, shown if it matches, and recursed into
    ''' whether or not it matched.
    ''' </summary>
    Private Sub SearchFile(ByVal SearchPath As String, _
                           ByVal findStart As String, _
                           ByVal findEnd As String, _
                           ByVal StrDiv As String, _
                           Optional ByVal savePath As String = "")
        Try
            ' savePath is the generation folder this search started from; the recursion hands it
            ' on, written as FullName writes it. Folder paths checked against RejectFolder and the
            ' keyword are relative to it.
            If savePath = "" Then savePath = New System.IO.DirectoryInfo(AddFolderSlash(SearchPath)).FullName
            Dim viewName As String = ""
            Dim sourceDir As String = ""
            Dim viewGeneration As String = ""
            Dim eRX77Source As enmRX77SourceType = enmRX77SourceType.Nan
            Dim fInfo As System.IO.FileInfo = Nothing
            ' 見つけたパス (FullName) と同じ書き方にする (Mono (MONO_IOMAP) の FullName は区切りが「/」)
            Dim realPath As String = New System.IO.DirectoryInfo(System.IO.Path.Combine(AddFolderSlash(_SetBackupPath), "RI\$AFS")).FullName
            Dim isTarget As Boolean = False
            Dim updateDate As String = ""
            Dim Searching As Boolean = False
            Dim sKey As String = ""
            ' Directory.GetFiles is not recursive; deeper files come from the recursive call at
            ' the end of the subfolder loop.
            For Each pathNow As String In System.IO.Directory.GetFiles(SearchPath & "\")
                ' Pumps messages for each file, so the list repaints and the Cancel click can set
                ' the flag read on the next line.
                Application.DoEvents()
                If _isSearchCanceled Then Exit Sub
                fInfo = New FileInfo(pathNow)
                ' viewName is the path below RI\$AFS, for example \LD\03\C\Data\a.txt. Characters
                ' 1 to 2 give the area code "LD", and characters 4 to 5 give the generation "03".
                viewName = fInfo.FullName.Replace(realPath, "")
                sourceDir = viewName.Substring(1, 2) '\LD\03\C\ -> LD
                viewGeneration = viewName.Substring(4, 2) '\01\D\世代番号 -> 世代番号
                eRX77Source = ChgRx77SourceType(sourceDir)
                isTarget = False
                Searching = False
                ' Eight-digit yyyyMMdd text orders the same way as the dates, so the plain string
                ' comparisons below work as date comparisons.
                updateDate = fInfo.LastWriteTime.ToString("yyyyMMdd")
                sKey = StrDiv.ToLower
                sKey = sKey.Replace(".", "\.")
                sKey = sKey.Replace("*", ".*")
                ' The keyword is lowercased, its dots escaped and each * turned into .*, then
                ' wrapped as ^.*(key).*$. This makes it a substring match on the lowercased file
                ' name; "*.txt" becomes .*\.txt. Other regex characters pass through unescaped.
                If System.Text.RegularExpressions.Regex.IsMatch(fInfo.Name.ToLower, "^.*(" & sKey & ").*$") Then
                    Searching = True
                End If
                If Searching Then
                    Select Case True
                        ' Both ends empty matches any date; a start alone means on or after it; an
                        ' end alone means on or before it; both ends give an inclusive range.
                        Case findStart = "" And findEnd = ""
                            isTarget = True
                        Case findStart <> "" And findEnd = ""
                            If findStart <= updateDate Then
                                isTarget = True
                            End If
                        Case findStart = "" And findEnd <> ""
                            If updateDate <= findEnd Then
                                isTarget = True
                            End If
                        Case findStart <> "" And findEnd <> ""
                            If findStart <= updateDate And updateDate <= findEnd Then
                                isTarget = True
                            End If
                    End Select

                    If isTarget = True Then
                        ' The row's folder column holds the file's parent directory, which the
                        ' restore and delete list builders join with the name.
                        DispListViewItem(fInfo.Name, System.IO.Path.GetDirectoryName(fInfo.FullName), fInfo.Length, fInfo.LastWriteTime.ToString("yyyy/MM/dd HH:mm"), viewGeneration, eRX77Source)
                    End If
                End If
            Next
            Dim dirInfoForSearch As New System.IO.DirectoryInfo(AddFolderSlash(SearchPath))
            Dim dirPath As String = ""
            ' A leaf folder ends the recursion here.
            If dirInfoForSearch.GetDirectories.Length = 0 Then Exit Sub
            For Each diInfo As System.IO.DirectoryInfo In dirInfoForSearch.GetDirectories
                Application.DoEvents()
                If _isSearchCanceled Then Exit Sub
                ' Relative to the generation folder and lowercased. With savePath ...\03\C\Data,
                ' the subfolder ...\03\C\Data\Temp gives "temp". A RejectFolder entry must equal
                ' this whole relative path, ignoring case.
                dirPath = diInfo.FullName.Replace(AddFolderSlash(savePath), "").ToLower
                For lp As Integer = 0 To _tSeparateSettings.tSetting(_tSettingIndex).RejectFolder.Count - 1
                    If dirPath = _tSeparateSettings.tSetting(_tSettingIndex).RejectFolder(lp).ToLower Then
                        ' Jumps past the recursive call, so nothing below a rejected folder is
                        ' searched.
                        GoTo skipProcess
                    End If
                Next
                Searching = False
                sKey = StrDiv.ToLower
                sKey = sKey.Replace(".", "\.")
                sKey = sKey.Replace("*", ".*")
                ' Folders are matched on dirPath, their path relative to savePath, not on the name
                ' alone as files are.
                If System.Text.RegularExpressions.Regex.IsMatch(dirPath.ToLower, "^.*(" & sKey & ").*$") Then
                    Searching = True
                End If
                If Searching Then
                    viewName = diInfo.FullName.Replace(realPath, "")
                    sourceDir = viewName.Substring(1, 2) '\LD\03\C\ -> LD
                    ' A viewName shorter than six characters has no generation segment, so the
                    ' generation cell is left empty.
                    If viewName.Length < 6 Then
                        viewGeneration = ""
                    Else
                        viewGeneration = viewName.Substring(4, 2) '\01\D\世代番号 -> 世代番号
                    End If
                    eRX77Source = ChgRx77SourceType(sourceDir)
                    isTarget = False
                    updateDate = diInfo.LastWriteTime.ToString("yyyyMMdd")

                    Select Case True
                        Case findStart = "" And findEnd = ""
                            isTarget = True
                        Case findStart <> "" And findEnd = ""
                            If findStart <= updateDate Then
                                isTarget = True
                            End If
                        Case findStart = "" And findEnd <> ""
                            If updateDate <= findEnd Then
                                isTarget = True
                            End If
                        Case findStart <> "" And findEnd <> ""
                            If findStart <= updateDate And updateDate <= findEnd Then
                                isTarget = True
                            End If
                    End Select
                    If isTarget = True Then
                        ' Length -1 marks the row as a folder: no size, icon 0, and an empty size
                        ' cell. Its time uses the default date format, not the one used for files.
                        DispListViewItem(diInfo.Name, System.IO.Path.GetDirectoryName(diInfo.FullName), -1, diInfo.LastWriteTime.ToString, viewGeneration, eRX77Source)
                    End If
                End If
                ' savePath is handed on so relative paths deeper down stay anchored to the same
                ' generation folder.
                SearchFile(diInfo.FullName, findStart, findEnd, StrDiv, savePath)
skipProcess:
            Next
        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub
#End Region
#Region " DispListViewItem "
    ''' <summary>
    ''' The sub-item order of name, folder, size, update time and generation is what
    ''' MakeListOfRestore and MakeListOfDelete read back at indexes 0 to 2. A folder (length -1)
    ''' gets an empty size cell.
    ''' </summary>
    Private Function DispListViewItem(ByVal nameObj As String, _
                                      ByVal pathFolder As String, _
                                      ByVal length As Long, _
                                      ByVal updateTime As String, _
                                      ByVal generation As String, _
                                      ByVal eRX77SourceType As enmRX77SourceType) As Boolean
        Try
            Dim idxItem As Integer = ListViewResult.Items.Count
            ' Adds the item with key set to its 1-based row number and the name as text. The image
            ' index given here is replaced a few lines below.
            ListViewResult.Items.Add((idxItem + 1).ToString, nameObj, idxItem)
            Dim idxIcon As Integer
            ' Folders always use icon 0. A file uses the position of its extension, dot included,
            ' in _listExt. List.IndexOf compares exactly, so ".TXT" matches only if listed in that
            ' case. Unknown extensions fall back to icon 1.
            If length < 0 Then
                idxIcon = 0
            Else
                idxIcon = _listExt.IndexOf(System.IO.Path.GetExtension(nameObj))
                If idxIcon < 0 Then idxIcon = 1
            End If
            ' The new row is taken to be the last item, which holds because no sorter stays
            ' attached after a column click.
            ListViewResult.Items(ListViewResult.Items.Count - 1).ImageIndex = idxIcon
            If length = -1 Then
                ' Name is "0" for folders and "1" for files.
                ListViewResult.Items(ListViewResult.Items.Count - 1).Name = "0"
            Else
                ListViewResult.Items(ListViewResult.Items.Count - 1).Name = "1"
            End If
            ' Read back by MakeListOfRestore and MakeListOfDelete with CType to tell which backup
            ' area the row came from.
            ListViewResult.Items(ListViewResult.Items.Count - 1).Tag = eRX77SourceType
            ListViewResult.Items(ListViewResult.Items.Count - 1).SubItems.Add(pathFolder)
            If length <> -1 Then
                ' Only the first element of CnvUnit's result goes into the size cell.
                Dim unit As String() = CnvUnit(enmCalUnitType.Size, length, length)
                ListViewResult.Items(ListViewResult.Items.Count - 1).SubItems.Add(unit(0))
            Else
                ListViewResult.Items(ListViewResult.Items.Count - 1).SubItems.Add("")
            End If
            ListViewResult.Items(ListViewResult.Items.Count - 1).SubItems.Add(updateTime)
            ListViewResult.Items(ListViewResult.Items.Count - 1).SubItems.Add(generation)
            ' Scrolls to the newest row and pumps messages so results appear while the search runs
            ' and Cancel stays responsive.
            ListViewResult.EnsureVisible(ListViewResult.Items.Count - 1)
            Application.DoEvents()
            Return True
        Catch ex As Exception
            ' Rethrown with the method name so the search's caller reports it.
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Function
#End Region
End Class

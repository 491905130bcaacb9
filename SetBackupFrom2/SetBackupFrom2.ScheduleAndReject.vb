' Lets the user edit the schedule and the excluded files and folders for the backup setting
' selected in either the category tree or the folder tree. It also keeps both trees and the shared
' `_tSeparateSetting.tSetting` list consistent after an edit. Each button handler finds the
' current `clsSetting` from the selected tab and node, then opens a modal dialog held in a
' `WithEvents` field. That dialog's event handler finds the same setting again, writes the result
' back, and refreshes the label. In PC and PCPro modes, the sync helpers copy a changed setting
' from one tree into the matching node of the other. The special folders are matched by their
' `Environment` paths.
Imports CommonVB.CommonFunc
Imports ReadWriteXML.ReadWriteConfigXML

Imports System.IO
Imports System.Drawing

Partial Public Class SetBackupFrom2
    Inherits System.Windows.Forms.UserControl

#Region "メンバー変数"

#End Region

#Region "プロパティー詳細情報"

#End Region

#Region "コントロール"

#End Region

#Region "セットプログラムで使用するフォーム"

#End Region

#Region "イベント・デリゲート"

    ''' <summary>
    ''' スケジュール編集ボタンが押された時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSchedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSchedule.Click
        Try
            Dim tSetting As clsSetting = Nothing
            Dim eBackupKind As enmBackupKind
            ' The selected tab's caption decides which tree the setting comes from: the category
            ' tree looks it up in the shared list by backup kind, and the folder tree reads it
            ' straight from the node's `Tag`.
            Select Case TabControlBackupFrom.SelectedTab.Text
                Case KeywordCategory
                    Dim strSelectedFolder As String = ""
                    Dim index As Integer = -1
                    GetBackupKind(TreeViewCategory.SelectedNode, eBackupKind, strSelectedFolder)
                    ' `index` comes back negative when no list entry matches the kind; the dialog
                    ' is then never opened.
                    tSetting = SearchSettingByBackupKind(eBackupKind, index, "")
                    If tSetting Is Nothing Or index < 0 Then
                        Exit Sub
                    End If
                Case KeywordFolder
                    tSetting = TreeViewFolder.SelectedNode.Tag
                    If tSetting Is Nothing Then
                        Exit Sub
                    End If
            End Select

            ' The dialog is stored in the field before `ShowDialog` so that the `Handles
            ' _frmSchedule.SendSchduleData` handler is wired to this instance while it is shown.
            _frmSchedule = New frmSchedule()

            Dim SetSchdule As frmSchedule.typSchdule
            SetSchdule.Initialize()

            ' `SchduleMode` is a bit mask with bit i standing for `IsWeek(i)`; the value `&H1F`,
            ' with the low five bits all set, is shown as "every week".
            SetSchdule.IsEveryWeek = IIf(tSetting.SchduleMode = &H1F, True, False)
            Dim intCnt As Integer
            For intCnt = 0 To UBound(SetSchdule.IsWeek)
                ' Each `IsWeek` entry is bit intCnt of the mask, e.g. `SchduleMode` = 5 (binary
                ' 101) sets entries 0 and 2 and leaves `IsEveryWeek` false.
                SetSchdule.IsWeek(intCnt) = IIf(((tSetting.SchduleMode >> intCnt) And 1) = 1, True, False)
            Next

            For intCntWeek As Integer = 0 To UBound(tSetting.DayOfWeek)
                ' Each stored entry is "hour:minute", and the hour becomes the second index of
                ' `SettingDay` with the minute as its value, so "08:30" in day 2 gives
                ' `SettingDay(2, 8)` = 30.
                For Each settingday As String In tSetting.DayOfWeek(intCntWeek)
                    Dim spDay() As String = Split(settingday, ":")
                    SetSchdule.SettingDay(intCntWeek, CInt(spDay(0))) = CShort(spDay(1))
                Next
            Next
            _frmSchedule.InfoSchedule = SetSchdule

            'フォームの再設定
            _frmSchedule.ShowDialog(Me)
            ' `ShowDialog` returns only after the dialog closes, so any `SendSchduleData` event
            ' has already been handled before the dialog is disposed.
            _frmSchedule.Dispose()
        Catch ex As Exception
            ' Every handler in this class catches all exceptions and shows the class name, method
            ' name and message instead of letting them escape the event.
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name & _
                ":" & System.Reflection.MethodBase.GetCurrentMethod().Name & vbNewLine & ex.Message, _
                TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' スケジュールが更新された時の処理
    ''' </summary>
    ''' <param name="tSchdule"></param>
    ''' <remarks></remarks>
    Private Sub _frmSchedule_SendSchduleData(ByVal tSchdule As frmSchedule.typSchdule) Handles _frmSchedule.SendSchduleData
        Try
            Dim tSetting As clsSetting = Nothing
            Dim index As Integer = -1
            Dim blnChecked As Boolean = False
            Dim eBackupKind As enmBackupKind
            ' The setting is found again from the current selection rather than passed by the
            ' dialog; the dialog is modal, so the selection is the same one used when it opened.
            Select Case TabControlBackupFrom.SelectedTab.Text
                Case KeywordCategory
                    Dim strSelectedFolder As String = ""
                    GetBackupKind(TreeViewCategory.SelectedNode, eBackupKind, strSelectedFolder)
                    tSetting = SearchSettingByBackupKind(eBackupKind, index, "")
                    If tSetting Is Nothing Or index < 0 Then
                        Exit Sub
                    End If
                    ' The check state is carried over so that rewriting the setting below keeps
                    ' whether it runs.
                    blnChecked = tSetting.IsDoAct
                Case KeywordFolder
                    'フォルダ選択のとき
                    Dim strSelectedFolder As String = ""
                    GetBackupKind(TreeViewFolder.SelectedNode, eBackupKind, strSelectedFolder)
                    ' In the folder tab the lookup also uses the selected path, and if no list
                    ' entry matches, the node's own `Tag` is edited and `index` stays negative.
                    tSetting = SearchSettingByBackupKind(eBackupKind, index, strSelectedFolder)
                    'Indexが見つからなくてもツリーから取得
                    If tSetting Is Nothing Or index < 0 Then
                        tSetting = TreeViewFolder.SelectedNode.Tag
                        If tSetting Is Nothing Then
                            Exit Sub
                        End If
                    End If
                    'インスタンスにチェックの状態を反映
                    If TreeViewFolder.SelectedNode Is Nothing = False Then
                        blnChecked = CType(TreeViewFolder.SelectedNode.Tag, clsSetting).IsDoAct
                    End If
            End Select
            'バックアップモードを設定
            tSetting.BackupMode = enmBackupMode.ファイル
            tSetting.IsDoAct = blnChecked

            If tSchdule.IsEveryWeek Then
                ' All five weekday bits set are written as `&H1F`; otherwise the mask is rebuilt
                ' from zero by adding 2^i for each ticked entry, e.g. entries 0 and 2 give 1 + 4 =
                ' 5.
                tSetting.SchduleMode = &H1F
            Else
                tSetting.SchduleMode = enmScheduleMode.None
                For intCnt As Integer = 0 To UBound(tSchdule.IsWeek)
                    If tSchdule.IsWeek(intCnt) Then
                        tSetting.SchduleMode += CInt(2 ^ intCnt)
                    End If
                Next
            End If

            ' Each day's list is cleared and rebuilt from the grid; a negative `SettingDay` value
            ' means "no time at that hour" and is skipped.
            For intCntWeekday As Integer = 0 To UBound(tSchdule.SettingDay)
                tSetting.DayOfWeek(intCntWeekday).Clear()
                For intCntSettingTime As Integer = 0 To UBound(tSchdule.SettingDay, 2)
                    If tSchdule.SettingDay(intCntWeekday, intCntSettingTime) >= 0 Then
                        ' Hour and minute are written as two digits, so `SettingDay(2, 8)` = 30
                        ' becomes "08:30", the same form the schedule button parses back.
                        tSetting.DayOfWeek(intCntWeekday).Add(intCntSettingTime.ToString("00") & ":" & tSchdule.SettingDay(intCntWeekday, intCntSettingTime).ToString("00"))
                    End If
                Next
            Next

            Dim blnHasSchedule As Boolean = False
            ' The label shows "設定有" if any weekday has at least one time, and "設定無" otherwise.
            For Each lstTime As List(Of String) In tSetting.DayOfWeek
                If lstTime IsNot Nothing AndAlso lstTime.Count > 0 Then
                    blnHasSchedule = True
                End If
            Next
            If blnHasSchedule = False Then
                lblSchdule.Text = "設定無"
            Else
                lblSchdule.Text = "設定有"
            End If

            ' A negative index means the setting is not yet in the shared list, so a copy is
            ' appended; otherwise the existing entry is replaced by a copy.
            If index < 0 Then
                _tSeparateSetting.tSetting.Add(tSetting.CloneCopy)
            Else
                _tSeparateSetting.tSetting(index) = tSetting.CloneCopy
            End If

            Select Case TabControlBackupFrom.SelectedTab.Text
                Case KeywordCategory
                    ' The selected node's `Tag` gets its own copy as well, so the tree and the
                    ' list each hold a separate `clsSetting` object.
                    TreeViewCategory.SelectedNode.Tag = tSetting.CloneCopy
                Case KeywordFolder
                    TreeViewFolder.SelectedNode.Tag = tSetting.CloneCopy
            End Select

        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name & _
                ":" & System.Reflection.MethodBase.GetCurrentMethod().Name & vbNewLine & ex.Message, _
                TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' 除外設定ボタンが押された時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnRejectFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRejectFile.Click
        Try
            Dim tSetting As clsSetting = Nothing
            Select Case TabControlBackupFrom.SelectedTab.Text
                Case KeywordCategory
                    ' With no selected node there is nothing to edit, so the handler returns
                    ' before opening any dialog.
                    If TreeViewCategory.SelectedNode Is Nothing Then
                        Exit Sub
                    End If

                    Dim eBackupKind As enmBackupKind = enmBackupKind.NotSelect
                    Dim strSelectedFolder As String = ""
                    GetBackupKind(TreeViewCategory.SelectedNode, eBackupKind, strSelectedFolder)
                    Dim blnFind As Boolean = False
                    ' A linear search takes the first list entry of the selected backup kind, and
                    ' it works on a copy so the list is changed only through `SendRejectData`.
                    For intCnt As Integer = 0 To _tSeparateSetting.tSetting.Count - 1
                        If _tSeparateSetting.tSetting(intCnt).BackupKind = eBackupKind Then
                            tSetting = _tSeparateSetting.tSetting(intCnt).CloneCopy
                            blnFind = True
                            Exit For
                        End If
                    Next

                    If blnFind = False Then
                        Exit Sub
                    End If

                    If tSetting Is Nothing Then
                        Exit Sub
                    End If

                    ' Categories use the folder-and-file dialog; its `SendRejectData` event is
                    ' handled by `_frmSelectFolderAndFile_SendRejectData`.
                    _frmSelectFolderAndFile = New frmSelectFolderAndFile(_tMainSetting, tSetting, False)
                    _frmSelectFolderAndFile.ShowDialog(Me)
                    _frmSelectFolderAndFile.Dispose()

                Case KeywordFolder
                    If TreeViewFolder.SelectedNode Is Nothing Then
                        Exit Sub
                    End If

                    ' Folders pass the node's own `Tag` setting and its backup path to the
                    ' file-only dialog, whose event is handled by `_frmSelectFile_SendRejectData`.
                    tSetting = TreeViewFolder.SelectedNode.Tag
                    If tSetting Is Nothing Then
                        Exit Sub
                    End If

                    _frmSelectFile = New frmSelectFile(_tMainSetting, tSetting, tSetting.BackupObject, tSetting.BackupObject)
                    _frmSelectFile.ShowDialog(Me)
                    _frmSelectFile.Dispose()
            End Select

        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name & _
                ":" & System.Reflection.MethodBase.GetCurrentMethod().Name & vbNewLine & ex.Message, _
                TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' フォルダ、ファイルの除外設定実施時の処理
    ''' </summary>
    ''' <param name="lstFolder">選択されたフォルダ</param>
    ''' <param name="lstFile">選択されたファイル</param>
    ''' <remarks></remarks>
    Private Sub _frmSelectFolderAndFile_SendRejectData(ByVal lstFolder As System.Collections.Generic.List(Of String), ByVal lstFile As System.Collections.Generic.List(Of String), _
                                                       ByVal lstBackup As String, ByVal IsRejectAll As Boolean) Handles _frmSelectFolderAndFile.SendRejectData
        Try
            Dim tSetting As clsSetting = Nothing
            Dim strSelectedFolder As String = ""
            Dim intIndex As Integer = -1
            Select Case TabControlBackupFrom.SelectedTab.Text
                Case KeywordCategory
                    Dim eBackupKind As enmBackupKind
                    GetBackupKind(TreeViewCategory.SelectedNode, eBackupKind, strSelectedFolder)
                    ' The category setting must already be in the shared list, because the result
                    ' is written back by its index below.
                    tSetting = SearchSettingByBackupKind(eBackupKind, intIndex, "")
                    If tSetting Is Nothing Or intIndex < 0 Then
                        Exit Sub
                    End If
                Case KeywordFolder
                    tSetting = TreeViewFolder.SelectedNode.Tag
                    If tSetting Is Nothing Then
                        Exit Sub
                    End If
            End Select

            With tSetting
                ' The dialog's lists replace the old exclusions completely rather than being
                ' merged, so an empty list clears them.
                .RejectFolder.Clear()
                .RejectFolder.InsertRange(0, lstFolder)
                .RejectFile.Clear()
                .RejectFile.InsertRange(0, lstFile)
            End With

            ' The label shows "除外無" only when both exclusion lists are empty.
            If tSetting.RejectFile.Count = 0 And tSetting.RejectFolder.Count = 0 Then
                lblRejectFile.Text = "除外無"
            Else
                lblRejectFile.Text = "除外有"
            End If

            Select Case TabControlBackupFrom.SelectedTab.Text
                Case KeywordCategory
                    ' The list entry is updated first, because
                    ' `SetRejectFileAndFolderToTreeViewFolder` runs next from the category node to
                    ' push the exclusions into the folder tree.
                    _tSeparateSetting.tSetting(intIndex) = tSetting.CloneCopy

                    SetRejectFileAndFolderToTreeViewFolder(TreeViewCategory.SelectedNode)


                Case KeywordFolder
                    TreeViewFolder.SelectedNode.Tag = tSetting.CloneCopy
            End Select

        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name & _
                ":" & System.Reflection.MethodBase.GetCurrentMethod().Name & vbNewLine & ex.Message, _
                TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub _frmSelectFile_SendRejectData(ByVal dispFolder As String, ByVal lstFile As System.Collections.Generic.List(Of String)) Handles _frmSelectFile.SendRejectData
        Try
            Dim tSetting As clsSetting = Nothing
            Dim strSelectedFolder As String = ""
            Dim index As Integer = -1
            ' This dialog is opened only from the folder tab, so the setting always comes from the
            ' selected folder node.
            tSetting = TreeViewFolder.SelectedNode.Tag
            If tSetting Is Nothing Then
                Exit Sub
            End If

            With tSetting
                ' Only the file exclusions are replaced here; the folder exclusions are kept and
                ' still count toward the label below.
                .RejectFile.Clear()
                .RejectFile.InsertRange(0, lstFile)
            End With

            If tSetting.RejectFile.Count = 0 And tSetting.RejectFolder.Count = 0 Then
                lblRejectFile.Text = "除外無"
            Else
                lblRejectFile.Text = "除外有"
            End If
            ' The node's `Tag` is replaced by a copy of the edited setting.
            TreeViewFolder.SelectedNode.Tag = tSetting.CloneCopy

        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name & _
                ":" & System.Reflection.MethodBase.GetCurrentMethod().Name & vbNewLine & ex.Message, _
                TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' セットアッププログラム設定
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ChangeSetting(ByVal sender As Object, ByVal e As EventArgs) Handles _
        chbCompress.CheckedChanged, chbEncryption.CheckedChanged, chbVSS.CheckedChanged, _
        chbLeaveGen.CheckedChanged, cmbBackupMethod.SelectedIndexChanged, numUpDownInterval.ValueChanged, _
        cmbGeneration.SelectedIndexChanged, numUpDwGeneration.ValueChanged, cmbDelMethod.SelectedIndexChanged
        Try
            ' With no node selected in the active tree, nothing is updated.
            Select Case TabControlBackupFrom.SelectedTab.Text
                Case KeywordCategory
                    If TreeViewCategory.SelectedNode Is Nothing Then
                        Exit Sub
                    End If
                Case KeywordFolder
                    If TreeViewFolder.SelectedNode Is Nothing Then
                        Exit Sub
                    End If
            End Select

            If sender Is chbEncryption Then
                btnPassword.Enabled = chbEncryption.Checked
            End If

            ' Index 0 of the backup method disables the save/delete and shell groups.
            If cmbBackupMethod.SelectedIndex = 0 Then
                grpBoxSaveDel.Enabled = False
                grpBoxShell.Enabled = False
            Else
                grpBoxSaveDel.Enabled = True
                grpBoxShell.Enabled = True
            End If
            ' The control-enable state above is updated even while `_isNoAction` is set, but the
            ' setting itself is changed only when it is clear.
            If _isNoAction Then Exit Sub

            Select Case TabControlBackupFrom.SelectedTab.Text
                Case KeywordCategory
                    ChangeSettingForCategory(sender, e)

                    ' Only PC and PCPro modes keep the two trees in sync after each change.
                    If _eModeAct = enmActMode.PC Or _eModeAct = enmActMode.PCPro Then
                        If TreeViewCategory.SelectedNode IsNot Nothing Then
                            'NOTE:下部設定をTreeViewFolderへ反映後上部設定をTreeViewFolderへ反映
                            SetSpecialFolderSetttingToTreeViewFolder(TreeViewCategory.SelectedNode)
                            SetRejectFileAndFolderToTreeViewFolder(TreeViewCategory.SelectedNode)
                        End If
                    End If
                Case KeywordFolder
                    ChangeSettingForFolder(sender, e)

                    If _eModeAct = enmActMode.PC Or _eModeAct = enmActMode.PCPro Then
                        If TreeViewFolder.SelectedNode IsNot Nothing Then
                            'NOTE:下部設定をTreeViewCategoryへ反映後上部設定をTreeViewCategoryへ反映
                            SetSpecialFolderSetttingToTreeViewCategory(TreeViewFolder.SelectedNode)
                            SetRejectFolderToTreeViewCategory(TreeViewFolder.SelectedNode)
                        End If
                    End If
            End Select

        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name & _
                ":" & System.Reflection.MethodBase.GetCurrentMethod().Name & vbNewLine & ex.Message, _
                TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "メソッド"

#Region "TreeViewCategoryへ設定をコピーする"
    ''' <summary>
    ''' TreeViewFolderの選択されたノードの設定をTreeViewCategoryの対応するノードに反映する
    ''' </summary>
    ''' <param name="node">設定を行うノード</param>
    ''' <remarks></remarks>
    Private Sub SetSpecialFolderSetttingToTreeViewCategory(ByVal node As TreeNode)
        Try
            ' The node's backup path must equal one of the five special folders exactly, ignoring
            ' case; any other path leaves the category tree unchanged.
            Dim strPath As String = CType(node.Tag, clsSetting).BackupObject
            Dim nodeStart As TreeNode = Nothing
            Dim intIndex As Integer
            Select Case strPath.ToLower
                Case Environment.GetFolderPath(Environment.SpecialFolder.Desktop).ToLower
                    nodeStart = TreeViewCategory.Nodes(0).Nodes(0)
                    intIndex = CInt(enmBackupKind.Desktop)
                Case Environment.GetFolderPath(Environment.SpecialFolder.Personal).ToLower
                    nodeStart = TreeViewCategory.Nodes(0).Nodes(1)
                    intIndex = CInt(enmBackupKind.MyDocuments)
                Case Environment.GetFolderPath(Environment.SpecialFolder.MyMusic).ToLower
                    nodeStart = TreeViewCategory.Nodes(0).Nodes(2)
                    intIndex = CInt(enmBackupKind.MyMusic)
                Case Environment.GetFolderPath(Environment.SpecialFolder.MyPictures).ToLower
                    nodeStart = TreeViewCategory.Nodes(0).Nodes(3)
                    intIndex = CInt(enmBackupKind.MyPictures)
                ' The videos folder is taken as "videos" beside the desktop directory, i.e. in the
                ' desktop directory's parent.
                Case System.IO.Path.Combine(System.IO.Path.GetDirectoryName(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)), "videos").ToLower
                    nodeStart = TreeViewCategory.Nodes(0).Nodes(4)
                    intIndex = CInt(enmBackupKind.MyVideos)
                Case Else
                    Exit Sub
            End Select
            ' `nodeStart` only shows that a folder matched; the node actually updated is the
            ' category child found by the backup kind's integer value.
            If Not (nodeStart Is Nothing) Then
                Dim tSetting As clsSetting = node.Tag
                Dim tSettingCategory As clsSetting = _tSeparateSetting.tSetting(intIndex)
                If Not tSetting.Compare(tSettingCategory, False) Then
                    ' The folder node's own `clsSetting` instance is stored in the list, not a
                    ' `CloneCopy` of it, and only when `Compare` reports a difference.
                    _tSeparateSetting.tSetting(intIndex) = tSetting
                    'ノードの色を設定する
                    TreeViewCategory.Nodes(0).Nodes(intIndex).ForeColor = GetNodeTextForeColor(tSetting)
                    TreeViewCategory.Nodes(0).Nodes(intIndex).Checked = tSetting.IsDoAct
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name & _
                ":" & System.Reflection.MethodBase.GetCurrentMethod().Name & vbNewLine & ex.Message, _
                TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' フォルダの除外設定をTreeViewCategoryに反映する
    ''' </summary>
    ''' <param name="node">設定を行うノード</param>
    ''' <remarks></remarks>
    Private Sub SetRejectFolderToTreeViewCategory(ByVal node As TreeNode)
        Try
            Dim strCompValue As String = CType(node.Tag, clsSetting).BackupObject
            Dim nodeStart As TreeNode = Nothing
            Dim intIndex As Integer
            Dim strBasePath As String = ""
            ' `Select Case True` takes the first special folder that the path starts with, in the
            ' order Desktop, Documents, Music, Pictures, Videos.
            Select Case True
                Case strCompValue.ToLower.StartsWith(Environment.GetFolderPath(Environment.SpecialFolder.Desktop).ToLower)
                    nodeStart = TreeViewCategory.Nodes(0).Nodes(0)
                    intIndex = CInt(enmBackupKind.Desktop)
                    strBasePath = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                Case strCompValue.ToLower.StartsWith(Environment.GetFolderPath(Environment.SpecialFolder.Personal).ToLower)
                    nodeStart = TreeViewCategory.Nodes(0).Nodes(1)
                    intIndex = CInt(enmBackupKind.MyDocuments)
                    strBasePath = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                Case strCompValue.ToLower.StartsWith(Environment.GetFolderPath(Environment.SpecialFolder.MyMusic).ToLower)
                    nodeStart = TreeViewCategory.Nodes(0).Nodes(2)
                    intIndex = CInt(enmBackupKind.MyMusic)
                    strBasePath = Environment.GetFolderPath(Environment.SpecialFolder.MyMusic)
                Case strCompValue.ToLower.StartsWith(Environment.GetFolderPath(Environment.SpecialFolder.MyPictures).ToLower)
                    nodeStart = TreeViewCategory.Nodes(0).Nodes(3)
                    intIndex = CInt(enmBackupKind.MyPictures)
                    strBasePath = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
                Case strCompValue.ToLower.StartsWith(System.IO.Path.Combine(System.IO.Path.GetDirectoryName(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)), "videos").ToLower)
                    nodeStart = TreeViewCategory.Nodes(0).Nodes(4)
                    intIndex = CInt(enmBackupKind.MyVideos)
                    strBasePath = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)), "videos")
                Case Else
                    Exit Sub
            End Select

            If Not (nodeStart Is Nothing) Then
                Dim tSetting As clsSetting = node.Tag
                Dim blnIsExists As Boolean = False
                ' The folder's path relative to its special folder is found by deleting the
                ' lowercase base path, e.g. "<Documents>\Work" becomes "\work" and then "work"
                ' once the leading backslash is cut.
                Dim strRejectAppendFolder As String = strCompValue.ToLower.Replace(strBasePath.ToLower, "")
                Dim strExistFolder As String = strRejectAppendFolder
                If strRejectAppendFolder.StartsWith("\") Then
                    strRejectAppendFolder = strRejectAppendFolder.Substring(1, strRejectAppendFolder.Length - 1)
                End If

                ' List entries are lowercased before comparing, so an existing exclusion matches
                ' whatever its case; the stored spelling is kept so `Remove` can find it.
                For intCnt As Integer = 0 To _tSeparateSetting.tSetting(intIndex).RejectFolder.Count - 1
                    If _tSeparateSetting.tSetting(intIndex).RejectFolder(intCnt).ToLower = strRejectAppendFolder Then
                        blnIsExists = True
                        strExistFolder = _tSeparateSetting.tSetting(intIndex).RejectFolder(intCnt)
                    End If
                Next
                If blnIsExists Then
                    ' A checked folder node means "back up", so any matching exclusion is removed.
                    If node.Checked Then
                        _tSeparateSetting.tSetting(intIndex).RejectFolder.Remove(strExistFolder)
                    End If
                Else
                    ' An unchecked node adds an exclusion unless the path is the special folder
                    ' itself, where the relative part is empty.
                    If node.Checked = False AndAlso strRejectAppendFolder <> "" Then
                        _tSeparateSetting.tSetting(intIndex).RejectFolder.Add(strRejectAppendFolder)
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name & _
                ":" & System.Reflection.MethodBase.GetCurrentMethod().Name & vbNewLine & ex.Message, _
                TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "TreeViewFolderへ設定をコピーする"

    ''' <summary>
    ''' TreeViewCategoryの設定をTreeViewFolderの対応するノードへ設定を反映する
    ''' </summary>
    ''' <param name="node">設定すべきフォルダあるいはファイルノード</param>
    ''' <remarks></remarks>
    Private Sub SetSpecialFolderSetttingToTreeViewFolder(ByVal node As TreeNode)
        Try
            ' Level-1 nodes other than the five special folders return at once; the `Case Else`
            ' below also stops any other text at any level.
            If node.Level = 1 AndAlso node.Text <> "デスクトップ" And node.Text <> "ドキュメント" _
                And node.Text <> "ミュージック" And node.Text <> "ピクチャ" And node.Text <> "ビデオ" Then
                Exit Sub
            End If
            Dim strPath As String = ""
            Dim intIndex As Integer
            Select Case node.Text
                Case "デスクトップ"
                    strPath = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                    intIndex = CInt(enmBackupKind.Desktop)
                Case "ドキュメント"
                    strPath = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                    intIndex = CInt(enmBackupKind.MyDocuments)
                Case "ミュージック"
                    strPath = Environment.GetFolderPath(Environment.SpecialFolder.MyMusic)
                    intIndex = CInt(enmBackupKind.MyMusic)
                Case "ピクチャ"
                    strPath = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
                    intIndex = CInt(enmBackupKind.MyPictures)
                Case "ビデオ"
                    strPath = IO.Path.Combine(Path.GetDirectoryName(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)), "videos")
                    intIndex = CInt(enmBackupKind.MyVideos)
                Case Else
                    Exit Sub
            End Select

            ' `GetNodeFromPath` looks up the folder tree node for the special folder's path, and
            ' if it isn't found nothing is copied.
            Dim nodeFolderStart As TreeNode = GetNodeFromPath(strPath, TreeViewFolder.Nodes(0))
            If nodeFolderStart Is Nothing Then
                Exit Sub
            End If

            Dim tSettingCategory As clsSetting = _tSeparateSetting.tSetting(intIndex)
            ' When the category tree shows check boxes, the node's check state is written into the
            ' shared list entry itself before it is copied.
            If TreeViewCategory.CheckBoxes Then
                tSettingCategory.IsDoAct = node.Checked
            End If

            'フォルダビューに反映
            nodeFolderStart.Tag = tSettingCategory.CloneCopy
            nodeFolderStart.ForeColor = GetNodeTextForeColor(tSettingCategory)
            nodeFolderStart.Checked = tSettingCategory.IsDoAct

        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name & _
                ":" & System.Reflection.MethodBase.GetCurrentMethod().Name & vbNewLine & ex.Message, _
                TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#End Region


#Region "プロパティー"

#End Region

End Class

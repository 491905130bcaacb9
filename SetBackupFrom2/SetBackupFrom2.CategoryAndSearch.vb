' Keeps a list of backup settings in step with two tree views, one of categories and one of
' folders. Folder-tree events rebuild the backup-method choices for the node about to be selected.
' They also load the selected node's clsSetting from its Tag into the panel, and ask
' SearchFolderUnderNode to list child folders after removing a placeholder child. Changes made in
' the method, generation, delete-mode, interval, VSS and leave-generation controls go through
' ChangeSettingForCategory. That method looks up the selected category's entry in
' _tSeparateSetting.tSetting, edits a clone and writes it back by position or appends it. The
' search helpers return clones and report the matching position through a ByRef index.
' SetRejectFileAndFolderToTreeViewFolder copies a category's exclusion lists onto the matching
' folder node and re-expands it to refresh its children.
Imports System.IO
Imports CommonVB.CommonFunc
Imports ReadWriteXML.ReadWriteConfigXML

Partial Public Class SetBackupFrom2
    Inherits System.Windows.Forms.UserControl

#Region "Declarations"

#End Region

    ''' <summary>
    ''' Copies the exclusion file and folder lists from a category entry onto the Tag of the
    ''' folder-tree node for the same special folder. At level 1 only the five named folders
    ''' (Desktop, Documents, Music, Pictures, Videos) go on; at other levels the Select Case below
    ''' still exits for any other text.
    ''' </summary>
    Private Sub SetRejectFileAndFolderToTreeViewFolder(ByVal node As TreeNode)
        Try
            '除外ファイル除外フォルダーの設定
            '(基本設定の場合)
            '全てがファイルの場合
            'デスクトップ、ドキュメント、ミュージック、ピクチャ、ビデオ
            If node.Level = 1 AndAlso (Not (node.Text = "デスクトップ")) And (Not (node.Text = "ドキュメント")) And (Not (node.Text = "ミュージック")) And (Not (node.Text = "ピクチャ")) And (Not (node.Text = "ビデオ")) Then
                Exit Sub
            End If

            Dim folderPath As String = ""
            Dim _index As Integer
            Dim tNode As TreeNode

            ' Maps the node text to a real folder path and to an integer taken from the
            ' enmBackupKind value; tSetting is later read at that integer, so the category entry
            ' is taken from that position.
            Select Case node.Text
                Case "デスクトップ"
                    folderPath = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                    _index = CInt(enmBackupKind.Desktop)
                Case "ドキュメント"
                    folderPath = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
                    _index = CInt(enmBackupKind.MyDocuments)
                Case "ミュージック"
                    folderPath = Environment.GetFolderPath(Environment.SpecialFolder.MyMusic)
                    _index = CInt(enmBackupKind.MyMusic)
                Case "ピクチャ"
                    folderPath = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
                    _index = CInt(enmBackupKind.MyPictures)
                Case "ビデオ"
                    folderPath = IO.Path.Combine(IO.Path.GetDirectoryName(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)), "videos")
                    _index = CInt(enmBackupKind.MyVideos)
                Case Else
                    Exit Sub
            End Select

            ' GetNodeFromPath walks down from the first root node and expands each ancestor on the
            ' way, so nodes may gain children here; a path not found in the tree ends the method
            ' without change.
            tNode = GetNodeFromPath(folderPath, TreeViewFolder.Nodes(0))
            If tNode Is Nothing Then
                Exit Sub
            End If

            Dim tSetSepa As clsSetting = _tSeparateSetting.tSetting(_index)

            ' The Tag object is edited in place; only the two reject lists are replaced, and the
            ' folder's other setting fields stay as they were.
            Dim tSet = CType(tNode.Tag, clsSetting)
            tSet.RejectFile = tSetSepa.RejectFile
            tSet.RejectFolder = tSetSepa.RejectFolder
            tNode.Tag = tSet

            ' Collapsing and re-expanding an open node fires AfterExpand again, which lists its
            ' children with the new exclusions; a collapsed node picks them up on its next
            ' expansion.
            If tNode.IsExpanded Then
                tNode.Collapse()
                tNode.Expand()
            End If

        Catch ex As Exception
            ' Errors are reported as class:method plus the message, and the method returns without
            ' rethrowing.
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodInfo.GetCurrentMethod.Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Finds a node by full path, matching node Names one segment at a time with Nodes.Find on
    ''' direct children only. For C:\Users\Docs the keys are C:, then C:\Users, then C:\Users\Docs.
    ''' Each intermediate node is expanded and scrolled into view so its children exist before the
    ''' next Find. The final compare with fullPath ignores case, and a missing segment or any
    ''' exception gives Nothing.
    ''' </summary>
    Private Function GetNodeFromPath(ByVal fullPath As String, ByVal startNode As TreeNode) As TreeNode
        Try
            Dim _sArr = fullPath.Split("\"c)

            Dim _sKey As String = ""
            Dim _t As TreeNode()
            For j As Integer = 0 To _sArr.Length - 1
                _sKey = Path.Combine(_sKey, _sArr(j))
                _t = startNode.Nodes.Find(_sKey, False)
                If _t.Length = 0 Then
                    Return Nothing
                Else
                    If _t(0).Name.ToLower = fullPath.ToLower Then
                        Return _t(0)
                    Else
                        startNode = _t(0)
                        If Not startNode.IsExpanded Then
                            startNode.Expand()
                            startNode.EnsureVisible()
                        End If
                    End If
                End If
                ' Only after the drive segment: Path.Combine("C:", "Users") would give the
                ' drive-relative C:Users, so the separator is appended once here.
                If j = 0 Then _sKey &= "\"
            Next
            Return Nothing

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' node.textの前景色の設定
    ''' </summary>
    ''' <param name="tSet"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetNodeTextForeColor(ByVal tSet As clsSetting) As Color
        '[Professional]の動作
        '黒色：世代管理あり、なし
        '薄灰色：バックアップ対象外

        If tSet Is Nothing Then
            ' A missing setting is drawn like an inactive one, in gray.
            Return Color.DarkGray
        End If

        If tSet.IsDoAct = False Then
            Return Color.DarkGray
        Else
            ' An active setting is black for FULL, INCREMENTAL, DIFFERENTIAL or MIRROR and gray
            ' for NONE.
            Select Case tSet.BackupMode
                Case enmBackupMode.FULL, enmBackupMode.INCREMENTAL, enmBackupMode.DIFFERENTIAL, enmBackupMode.MIRROR
                    Return Color.Black
                Case enmBackupMode.NONE
                    Return Color.DarkGray
            End Select
        End If
    End Function

    ''' <summary>
    ''' ノードに含まれるフォルダタイプの設定データ（格納されるデータはcloneCopyされる）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ChangeSettingForCategory(ByVal sender As Object, ByVal e As EventArgs)
        ' Shared handler for several input controls; sender picks the branch. The first Select
        ' only sets which controls are enabled or visible, and ticks the selected category node
        ' for the four named methods (real time, interval, schedule, shutdown). The second part
        ' reads the selected category's setting, applies the one changed value and stores it back.
        Try
            Select Case True
                Case sender Is Me.cmbBackupMethod
                    Select Case Me.cmbBackupMethod.Text
                        Case "リアルタイム"
                            Me.btnSchedule.Enabled = False
                            Me.lblSchdule.Enabled = False

                            Me.numUpDownInterval.Enabled = False
                            Me.lblInterval.Enabled = False

                            ' The VSS checkbox is touched only in the PCPro and FSPro modes: real
                            ' time and shutdown hide it, while interval and schedule show it.
                            If _eModeAct = enmActMode.PCPro Or _eModeAct = enmActMode.FSPro Then
                                Me.chbVSS.Enabled = False
                                Me.chbVSS.Visible = False
                            End If

                            If Me.TreeViewCategory.SelectedNode IsNot Nothing Then Me.TreeViewCategory.SelectedNode.Checked = True

                        Case "インターバル"
                            Me.btnSchedule.Enabled = False
                            Me.lblSchdule.Enabled = False

                            Me.numUpDownInterval.Enabled = True
                            Me.lblInterval.Enabled = True

                            If _eModeAct = enmActMode.PCPro Or _eModeAct = enmActMode.FSPro Then
                                Me.chbVSS.Enabled = True
                                Me.chbVSS.Visible = True
                            End If
                            If Me.TreeViewCategory.SelectedNode IsNot Nothing Then Me.TreeViewCategory.SelectedNode.Checked = True

                        Case "スケジュール"
                            Me.numUpDownInterval.Enabled = False
                            Me.lblInterval.Enabled = False

                            Me.btnSchedule.Enabled = True
                            Me.lblSchdule.Enabled = True
                            If _eModeAct = enmActMode.PCPro Or _eModeAct = enmActMode.FSPro Then
                                Me.chbVSS.Enabled = True
                                Me.chbVSS.Visible = True
                            End If
                            If Me.TreeViewCategory.SelectedNode IsNot Nothing Then Me.TreeViewCategory.SelectedNode.Checked = True

                        Case "シャットダウン"
                            Me.numUpDownInterval.Enabled = False
                            Me.lblInterval.Enabled = False

                            Me.btnSchedule.Enabled = False
                            Me.lblSchdule.Enabled = False

                            If _eModeAct = enmActMode.PCPro Or _eModeAct = enmActMode.FSPro Then
                                Me.chbVSS.Enabled = False
                                Me.chbVSS.Visible = False
                            End If

                            If Me.TreeViewCategory.SelectedNode IsNot Nothing Then Me.TreeViewCategory.SelectedNode.Checked = True

                        ' Any other method text disables schedule, interval and VSS, and also the
                        ' compress and encryption checkboxes, which the other branches leave as
                        ' they are.
                        Case Else
                            Me.numUpDownInterval.Enabled = False
                            Me.lblInterval.Enabled = False

                            Me.btnSchedule.Enabled = False
                            Me.lblSchdule.Enabled = False

                            If _eModeAct = enmActMode.PCPro Or _eModeAct = enmActMode.FSPro Then
                                Me.chbVSS.Enabled = False
                                Me.chbVSS.Visible = False
                            End If

                            Me.chbCompress.Enabled = False
                            Me.chbEncryption.Enabled = False
                    End Select

                Case sender Is Me.cmbGeneration
                    ' Position 0 means no generation management, so the generation count box is
                    ' disabled.
                    If Me.cmbGeneration.SelectedIndex = 0 Then
                        Me.numUpDwGeneration.Enabled = False
                        Me.lblFixGen.Enabled = False

                    Else
                        Me.numUpDwGeneration.Enabled = True
                        Me.lblFixGen.Enabled = True
                    End If
            End Select
            ' The root category node carries no setting, so nothing is stored for it or when
            ' nothing is selected.
            If TreeViewCategory.SelectedNode Is Nothing Then Exit Sub
            If TreeViewCategory.SelectedNode.Level = 0 Then Exit Sub

            Dim _pathSrc As String = ""
            Dim backupKind As enmBackupKind
            GetBackupKind(TreeViewCategory.SelectedNode, backupKind, _pathSrc)

            Dim index As Integer = -1

            Dim tSet As clsSetting = Nothing
            ' The search returns a clone and its position, or Nothing with index -1. A miss is
            ' replaced by a new inactive setting with mode NONE, which is appended further down.
            tSet = SearchSettingByBackupKind(backupKind, index, _pathSrc)
            If tSet Is Nothing Then
                tSet = New clsSetting
                tSet.Initialize(backupKind, False)
                tSet.IsDoAct = False
                tSet.BackupMode = enmBackupMode.NONE
            End If

            Select Case True
                Case sender Is Me.cmbBackupMethod
                    ' The mode comes from the AutoCompleteCustomSource entry at the selected
                    ' position, which is used as a value list parallel to Items. The integer
                    ' there, not the visible text, decides the mode: 0 FULL, 1 DIFFERENTIAL, 2
                    ' INCREMENTAL, 3 MIRROR.
                    If cmbBackupMethod.SelectedIndex >= 0 Then
                        'コメントによる修正
                        'ミラーリング、リアルタイムの設定
                        Select Case CInt(Me.cmbBackupMethod.AutoCompleteCustomSource(Me.cmbBackupMethod.SelectedIndex))
                            Case 0 'RealTime
                                tSet.BackupMode = enmBackupMode.FULL
                            Case 1 'Schedule
                                tSet.BackupMode = enmBackupMode.DIFFERENTIAL
                            Case 2 'Interval
                                tSet.BackupMode = enmBackupMode.INCREMENTAL
                            Case 3 'ShutDown
                                tSet.BackupMode = enmBackupMode.MIRROR
                        End Select

                        ' The first list entry switches the category off whatever mode was set
                        ' above and grays the node; other entries switch it on and color it
                        ' through GetNodeTextForeColor.
                        If cmbBackupMethod.SelectedIndex = 0 Then
                            tSet.IsDoAct = False
                            TreeViewCategory.SelectedNode.ForeColor = Color.DarkGray
                        Else
                            tSet.IsDoAct = True
                            TreeViewCategory.SelectedNode.ForeColor = GetNodeTextForeColor(tSet)
                        End If
                    End If
                Case sender Is Me.chbVSS
                    tSet.IsVSS = Me.chbVSS.Checked

                Case sender Is Me.cmbGeneration
                    Select Case Me.cmbGeneration.SelectedIndex
                        Case 0 '世代管理なし
                            ' Without generation management the stored count is 0; with it, the
                            ' count is the box's current value, e.g. 3.
                            tSet.SaveGeneration = 0
                        Case 1 '世代管理あり
                            tSet.SaveGeneration = CType(Me.numUpDwGeneration.Value, Integer)
                    End Select

                Case sender Is Me.cmbDelMethod
                    ' The delete mode stored is the list position itself, converted to UInt16.
                    If cmbDelMethod.SelectedIndex >= 0 Then
                        'Enterprise Trashbox = 0
                        'Professional 消去 = 0
                        tSet.DeleteMode = CType(Me.cmbDelMethod.SelectedIndex, UInt16)
                    End If

                Case sender Is Me.numUpDwGeneration
                    tSet.SaveGeneration = CType(Me.numUpDwGeneration.Value, Integer)

                Case sender Is Me.numUpDownInterval
                    tSet.BackupInterval = CType(Me.numUpDownInterval.Value, Integer)

                ' The checkbox is stored inverted: checked gives IgnoreSyncGenDelete 0, unchecked
                ' gives 1.
                Case sender Is Me.chbLeaveGen
                    If Me.chbLeaveGen.Checked = True Then
                        tSet.IgnoreSyncGenDelete = 0
                    Else
                        tSet.IgnoreSyncGenDelete = 1
                    End If
            End Select

            If tSet.BackupKind = enmBackupKind.FOLDER_Pictures Then
                'ログインしたユーザーの[ピクチャー]のバックアップについては、
                '個人ファイルバックアップ時のみVSSを適用する。
                'シークレットフォルダーバックアップ時には、各個人ユーザーのピクチャーは
                '直接VSSを適用してはいけない（将来対応）

                Me.chbVSS.Enabled = False
                Me.chbVSS.Visible = False
            End If

            ' The label reads no exclusions only when both reject lists are null or empty.
            If (tSet.RejectFile Is Nothing OrElse tSet.RejectFile.Count = 0) And (tSet.RejectFolder Is Nothing OrElse tSet.RejectFolder.Count = 0) Then
                Me.lblRejectFile.Text = "除外無"
            Else
                Me.lblRejectFile.Text = "除外有"
            End If
            ' A found entry is overwritten at its old position with a fresh clone; a new entry is
            ' appended as the object itself, so the next lookup finds it instead of building
            ' another default.
            If index >= 0 Then
                Me._tSeparateSetting.tSetting(index) = tSet.CloneCopy
            Else
                _tSeparateSetting.tSetting.Add(tSet)
            End If

        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodInfo.GetCurrentMethod.Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' key:enum値をstringに変換した値
    ''' </summary>
    ''' <param name="key"></param>
    ''' <param name="index"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SearchSettingByKeyword(ByVal key As String, ByRef index As Integer, Optional ByVal pathSrc As String = "") As clsSetting
        ' Matches entries by the string form of BackupKind. For the keys LD, SP and NP, pathSrc
        ' must also equal BackupObject, case ignored, after AddSlashToRoot turns a bare drive like
        ' D: into D:\. The first match comes back as a clone with its position in index; no match
        ' gives Nothing and -1.
        Try
            Dim tVal As clsSetting = Nothing
            index = -1

            If key = "LD" Or key = "SP" Or key = "NP" Then
                For i As Integer = 0 To _tSeparateSetting.tSetting.Count - 1
                    If key = _tSeparateSetting.tSetting(i).BackupKind.ToString AndAlso
                        AddSlashToRoot(pathSrc).ToLower = _tSeparateSetting.tSetting(i).BackupObject.ToLower Then
                        tVal = _tSeparateSetting.tSetting(i)
                        index = i
                        Return tVal.CloneCopy
                    End If
                Next
            Else
                For i As Integer = 0 To _tSeparateSetting.tSetting.Count - 1
                    If key = _tSeparateSetting.tSetting(i).BackupKind.ToString Then
                        tVal = _tSeparateSetting.tSetting(i)
                        index = i
                        Return tVal.CloneCopy
                    End If
                Next
            End If

            Return Nothing
        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodInfo.GetCurrentMethod.Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same lookup keyed by the enum value. FOLDER entries are matched by path only, compared
    ''' case-insensitively after AddSlashToRoot. That scan starts at position 5 in the PC modes and
    ''' at 0 otherwise, so in PC modes the first five entries are never matched by path. Other kinds
    ''' return the first entry with an equal BackupKind.
    ''' </summary>
    Private Function SearchSettingByBackupKind(ByVal eBackupKind As enmBackupKind, ByRef index As Integer, Optional ByVal pathSrc As String = "") As clsSetting
        Try
            Dim tVal As clsSetting = Nothing
            index = -1

            If eBackupKind = enmBackupKind.FOLDER Then
                '個別フォルダーを検索する場合、And AddSlashToRoot(pathSrc).ToLower = _tSeparateSetting.tSetting(i).BackupObject.ToLower
                'の条件を付加する必要がある。特にEnterprise際に必要。

                Dim startIndex As Integer
                Select Case _eModeAct
                    Case enmActMode.PC, enmActMode.PCPro
                        startIndex = 5
                    Case enmActMode.FS, enmActMode.FSPro
                        startIndex = 0
                End Select

                For i As Integer = startIndex To _tSeparateSetting.tSetting.Count - 1
                    If AddSlashToRoot(pathSrc).ToLower = _tSeparateSetting.tSetting(i).BackupObject.ToLower Then
                        tVal = _tSeparateSetting.tSetting(i)
                        index = i
                        Return tVal.CloneCopy
                    End If
                Next
            Else
                For i As Integer = 0 To _tSeparateSetting.tSetting.Count - 1
                    If eBackupKind = _tSeparateSetting.tSetting(i).BackupKind Then
                        tVal = _tSeparateSetting.tSetting(i)
                        index = i
                        Return tVal.CloneCopy
                    End If
                Next
            End If

            Return Nothing
        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodInfo.GetCurrentMethod.Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' 末尾に\がないRoot名称に\を付加する
    ''' </summary>
    ''' <remarks></remarks>
    Private Function AddSlashToRoot(ByVal value As String) As String
        ' Only a two-character drive name such as D: gets the backslash; D:\ and D:\data come back
        ' unchanged, so both forms of a root compare equal.
        If value.Length = 2 AndAlso value.EndsWith(":") Then
            Return value & "\"
        Else
            Return value
        End If
    End Function

    ''' <summary>
    ''' path:ディレクトリの完全パス
    ''' </summary>
    ''' <param name="path"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SearchSettingByPath(ByVal path As String, ByRef index As Integer) As clsSetting
        ' Returns a clone of the first entry whose BackupObject equals path, ignoring case. index
        ' is written only on a match, so otherwise the caller's value is kept.
        Try
            Dim tVal As clsSetting = Nothing

            For i As Integer = 0 To _tSeparateSetting.tSetting.Count - 1
                If path.ToLower = _tSeparateSetting.tSetting(i).BackupObject.ToLower Then
                    tVal = _tSeparateSetting.tSetting(i)
                    index = i
                    Return tVal.CloneCopy
                End If
            Next
            Return Nothing
        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodInfo.GetCurrentMethod.Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Folders below level 1 switch between image 5 when collapsed and image 6 when expanded; root
    ''' and level 1 nodes keep their own images.
    ''' </summary>
    Private Sub TreeViewFolder_AfterCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewFolder.AfterCollapse
        If e.Node.Level > 1 Then
            e.Node.ImageIndex = 5
            e.Node.SelectedImageIndex = 5
        End If
    End Sub

    Private Sub TreeViewFolder_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewFolder.AfterExpand
        If e.Node.Level > 1 Then
            e.Node.ImageIndex = 6
            e.Node.SelectedImageIndex = 6
        End If

        ' Children inherit from the nearest setting marked isParent. A non-parent node passes its
        ' own IsDoAct flag but the parent node's setting to SearchFolderUnderNode; a parent node
        ' passes its own clone and flag.
        If e.Node.Tag IsNot Nothing Then
            Dim tSetSrc As clsSetting = CType(e.Node.Tag, clsSetting).CloneCopy

            Dim isDoAct As Boolean = False
            If Not tSetSrc.isParent Then
                isDoAct = tSetSrc.IsDoAct
                tSetSrc = GetParentNodeSetting(e.Node)
            Else
                isDoAct = tSetSrc.IsDoAct
            End If

            SearchFolderUnderNode(e, tSetSrc, isDoAct)
        End If
    End Sub

    ''' <summary>
    ''' OK、断念
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TreeViewFolder_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeViewFolder.BeforeSelect
        ' Rebuilds the backup-method combo before the selection moves. Items and
        ' AutoCompleteCustomSource are filled in the same order from paired arrays, chosen by mode
        ' and by whether the node sits directly under FIX_OTHER or, in the FS modes only, under
        ' FIX_SFS.
        Try
            Me.cmbBackupMethod.Items.Clear()
            Me.cmbBackupMethod.AutoCompleteCustomSource.Clear()

            Select Case _eModeAct
                Case enmActMode.PC, enmActMode.PCPro
                    ' AndAlso keeps Parent from being read on a root node, which has none.
                    If e.Node.Level = 1 AndAlso e.Node.Parent.Text = FIX_OTHER Then

                        Me.cmbBackupMethod.Items.AddRange(BackUpFolderFSOther)
                        Me.cmbBackupMethod.AutoCompleteCustomSource.AddRange(BackUpItemFolderFSOther)
                    Else

                        Me.cmbBackupMethod.Items.AddRange(BackUpFolderPC)
                        Me.cmbBackupMethod.AutoCompleteCustomSource.AddRange(BackUpItemFolderPC)
                    End If

                Case enmActMode.FS, enmActMode.FSPro
                    If e.Node.Level = 1 AndAlso e.Node.Parent.Text = FIX_OTHER Then

                        Me.cmbBackupMethod.Items.AddRange(BackUpFolderFSOther)
                        Me.cmbBackupMethod.AutoCompleteCustomSource.AddRange(BackUpItemFolderFSOther)
                    ElseIf e.Node.Level = 1 AndAlso e.Node.Parent.Text = FIX_SFS Then

                        Me.cmbBackupMethod.Items.AddRange(BackUpSecretFolder)
                        Me.cmbBackupMethod.AutoCompleteCustomSource.AddRange(BackUpItemSecretFolder)
                    Else

                        Me.cmbBackupMethod.Items.AddRange(BackUpFolderFS)
                        Me.cmbBackupMethod.AutoCompleteCustomSource.AddRange(BackUpItemFolderFS)
                    End If
            End Select

            ' _isNoAction is held True around the programmatic index resets below. The root gets
            ' no selection in any combo; a deeper node starts at the first entry of each.
            _isNoAction = True

            Select Case e.Node.Level
                Case 0
                    Me.cmbBackupMethod.SelectedIndex = -1
                    Me.cmbDelMethod.SelectedIndex = -1
                    Me.cmbGeneration.SelectedIndex = -1
                Case Is > 0
                    Me.cmbBackupMethod.SelectedIndex = 0
                    Me.cmbDelMethod.SelectedIndex = 0
                    Me.cmbGeneration.SelectedIndex = 0
            End Select

            _isNoAction = False

        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodInfo.GetCurrentMethod.Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' ノードタグ(clsSetting)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TreeViewFolder_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewFolder.AfterSelect
        ' Shows the settings panel for any node below the root, loads the node's Tag setting into
        ' the controls, and lists its child folders the first time it is selected.
        Try
            If e.Node.Level = 0 Then
                Me.PanelSetting.Visible = False
                Me.lblMsg.Visible = True
            Else
                SetInputControlEnabled(True, e.Node)

                Me.PanelSetting.Visible = True
                Me.lblMsg.Visible = False

            End If

            '----------------
            '確認用データ表示
            Dim tSetting As clsSetting = CType(e.Node.Tag, clsSetting)
            ' A node without a Tag stops here, after the panel visibility has already been
            ' switched.
            If tSetting Is Nothing Then
                Exit Sub
            End If
            DispSettingForDebug(tSetting)
            '-----------------

            If e.Node.Level > 1 AndAlso tSetting.isParent = False Then
                Dim tNode As TreeNode = Nothing
                Dim _pathSrc As String = ""

                Dim isDoAct As Boolean = False
                Dim tSetParent As clsSetting = GetParentSetting(e.Node, tNode, _pathSrc, isDoAct)
                If tSetParent IsNot Nothing Then
                End If
            End If

            SetSettings(tSetting)

            ' VSS is hidden for network drives and for UNC paths starting with \\, unless
            ' CheckOwnSharedPath accepts the path.
            If Not CheckOwnSharedPath(tSetting.BackupObject) Then
                If tSetting.isNetworkDrive Or tSetting.BackupObject.StartsWith("\\") Then
                    Me.chbVSS.Enabled = False
                    Me.chbVSS.Visible = False
                End If
            End If

            ' Children are loaded once. A lone <<dummy>> child is a placeholder, removed before
            ' the real folders are added; any other children mean the node was filled earlier.
            If e.Node.Nodes.Count > 0 Then
                If e.Node.Nodes.Count = 1 AndAlso e.Node.Nodes(0).Text = "<<dummy>>" Then
                    e.Node.Nodes(0).Remove()
                Else
                    Exit Sub
                End If
            End If

            If e.Node.Parent.Text = FIX_OTHER Then
                '除外データはフォルダー直下にのみ表示する。
                'デスクトップ、ドキュメント等
                Exit Sub
            End If

            ' A node selected for the first time lists its children using its own setting, with
            ' IsDoAct passed as True.
            SearchFolderUnderNode(e, tSetting, True)

        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodInfo.GetCurrentMethod.Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class

' Manages the two source trees of the backup-source control: one tree lists categories and one
' lists folders. The subordinate button folds a selected folder back into its parent's setting.
' The browse and add buttons check a folder path and put it under the right top-level node, and
' the AfterCheck handlers keep each node's check mark, its Tag setting and the backup-method combo
' in step. Each node holds a clsSetting in its Tag; a setting with isParent set stands on its own,
' and its children are left out through its reject-folder list. Which top-level node is used
' depends on _eModeAct: PC modes keep the local tree at index 0 and FS modes keep it at index 1.
' Setting Checked from code raises AfterCheck with Action Unknown, which the handlers return on,
' so cascading checks do not run the per-node logic again.
Option Explicit On

Imports System.IO
Imports CommonVB
Imports CommonVB.CommonFunc
Imports ReadWriteXML.ReadWriteConfigXML

Partial Public Class SetBackupFrom2
    Inherits System.Windows.Forms.UserControl

#Region "定数定義"

#End Region

#Region "メンバー変数"

#End Region

#Region "サブオーディネート追加"
    ''' <summary>
    ''' サブオーディネート追加ボタンを押したとき
    ''' </summary>
    ''' <param name="sender">イベント発生元オブジェクト</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks>サブオーディネート</remarks>
    Private Sub btnSubordination_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles btnSubordination.Click
        ' Makes the selected folder a dependent child of its parent setting again. The parent's
        ' reject entry for it is cleared, its own entry in _tSeparateSetting is dropped, and the
        ' node gets a clone of the parent's setting carrying the node's own path.
        Try
            Dim tv As TreeView = Nothing
            Dim tnSub As TreeNode = Nothing
            Dim tnParent As TreeNode = Nothing

            ' The caption of the active tab decides which tree the selected node is read from.
            Select Case Me.TabControlBackupFrom.SelectedTab.Text
                Case SetBackupFrom2.KeywordCategory
                    tv = Me.TreeViewCategory
                Case SetBackupFrom2.KeywordFolder
                    tv = Me.TreeViewFolder
            End Select

            '追加先のツリー選択ノードが存在しない → 選択せずにボタンを押した時には異常終了
            If tv.SelectedNode Is Nothing = True Then Return

            tnSub = tv.SelectedNode

            Dim tSetSub As clsSetting = DirectCast(tnSub.Tag, clsSetting)

            '特殊フォルダ[デスクトップ][マイドキュメント][マイミュージック][マイピクチャー][マイビデオ]を選択した場合は、サブオーディネートしない
            If Me._eModeAct = enmActMode.PC Or Me._eModeAct = enmActMode.PCPro Then
                If tSetSub.BackupObject.ToLower = Environment.GetFolderPath(Environment.SpecialFolder.Desktop).ToLower Or _
                   tSetSub.BackupObject.ToLower = Environment.GetFolderPath(Environment.SpecialFolder.Personal).ToLower Or _
                   tSetSub.BackupObject.ToLower = Environment.GetFolderPath(Environment.SpecialFolder.MyMusic).ToLower Or _
                   tSetSub.BackupObject.ToLower = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures).ToLower Or _
                   tSetSub.BackupObject.ToLower = IO.Path.Combine(IO.Path.GetDirectoryName(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)), "videos").ToLower Then

                    MessageBox.Show(Me, "特殊フォルダは、自分自身が親フォルダです。", TITLE_ATTENTION, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return
                End If
            End If

            '親の取得(ドライブトップバックアップが途中になにもしないで親までになっている場合は異常終了)
            Dim isUnDo As Boolean = False
            Dim pathUnDo As String = ""
            ' GetParentSetting returns the parent's setting and fills tnParent, pathUnDo and
            ' isUnDo through ByRef; all three are checked before anything is changed.
            Dim tSetParent As clsSetting = GetParentSetting(tnSub, tnParent, pathUnDo, isUnDo)
            If isUnDo Then
                MessageBox.Show(Me, "親までの途中フォルダが除外されているので、親属性に合わせることができません。" & vbCrLf & _
                        "途中のフォルダの属性を先に変更してください。" & vbCrLf & "[" & pathUnDo & "]", TITLE_INFO, _
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            If tnParent Is Nothing Then
                '親がいない → 異常終了
                '再帰レベルで取り入れる
                MessageBox.Show(Me, "親フォルダが存在しないか、選択されているフォルダ自身が親です。", TITLE_INFO, _
                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            Else
                ' A level-0 parent is one of the grouping roots rather than a folder with a
                ' setting, so it is refused in the same way as having no parent.
                If tnParent.Level = 0 Then
                    '親がいない → 異常終了
                    '再帰レベルで取り入れる
                    MessageBox.Show(Me, "親フォルダが存在しないか、選択されているフォルダ自身が親です。", TITLE_INFO, _
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
            End If
            ' The path is saved before tSetSub is replaced, because the clone made below would
            ' otherwise carry the parent's path.
            Dim pathNew As String = tSetSub.BackupObject
            ' This is the counterpart of the AddRejectFolder call in
            ' ChangeSettingForFolderForEasy; it is called with the node's key and the parent's
            ' setting.
            DelRejectFolder(tnSub.Name, tSetParent)

            ' Only the first entry whose BackupObject matches ignoring case is removed. Exit For
            ' also avoids stepping past the shifted items after RemoveAt.
            For idx As Integer = 0 To Me._tSeparateSetting.tSetting.Count - 1
                If Me._tSeparateSetting.tSetting(idx).BackupObject.ToLower = pathNew.ToLower Then
                    Me._tSeparateSetting.tSetting.RemoveAt(idx)
                    Exit For
                End If
            Next
            ' The parent's setting, which DelRejectFolder may have changed, is written back to the
            ' parent node.
            tnParent.Tag = tSetParent
            ' The child copies every option of the parent. Its own path, empty reject lists and
            ' isParent False then make it a dependent child rather than a separate root.
            tSetSub = tSetParent.CloneCopy
            tSetSub.BackupObject = pathNew
            tSetSub.RejectFolder.Clear()
            tSetSub.RejectFile.Clear()
            tSetSub.isParent = False

            tv.SelectedNode.Tag = tSetSub

            'コントロール作成
            SetSettings(tSetSub)

            '表示変更フォア系
            tv.SelectedNode.ForeColor = GetNodeTextForeColor(tSetSub)

            ' The check mark shows whether the setting will run: IsDoAct must be set and the mode
            ' must not be AllNotBackup. Setting Checked here raises AfterCheck with Action
            ' Unknown, so the handler ignores it.
            If tSetSub.IsDoAct And tSetSub.BackupMode <> enmBackupMode.AllNotBackup Then
                tv.SelectedNode.Checked = True
            Else
                tv.SelectedNode.Checked = False
            End If

        Catch ex As Exception
            ' The error box names the class and the method through reflection, followed by the
            ' exception message.
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & _
                System.Reflection.MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message, TITLE_ERROR, _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region


#Region "ファイル関係操作"

#Region "フォルダ参照"
    Private Sub btnReferFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles btnReferFolder.Click
        ' A UNC choice is copied into the text box without a check. A local choice is copied only
        ' if it exists within _timeOut; otherwise the text box stays as it was and no message is
        ' shown.
        Try
            Dim dlgFolder As New FolderBrowserDialog
            dlgFolder.Description = "追加するフォルダを指定してください。"
            dlgFolder.RootFolder = Environment.SpecialFolder.Desktop
            dlgFolder.ShowNewFolderButton = False

            If dlgFolder.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                'UNCファイル
                If dlgFolder.SelectedPath.StartsWith("\\") Then
                    Me.txtFolder.Text = dlgFolder.SelectedPath
                Else
                    '存在チェック
                    If CommonFunc.directoryExistsWithTimeout(dlgFolder.SelectedPath, Me._timeOut) Then
                        Me.txtFolder.Text = dlgFolder.SelectedPath
                    End If
                End If
            End If
            dlgFolder.Dispose()
        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & _
                System.Reflection.MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message, TITLE_ERROR, _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "ファイル追加"
    Private Sub btnAddFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddFolder.Click
        ' Checks run in this order: empty text, path conversion, root and drive checks for local
        ' paths, existence, duplicates, and only then insertion into the tree.
        Try

            'フォルダ名が入っていない
            If txtFolder.Text.Trim = "" Then
                MessageBox.Show(Me, "フォルダを指定してください。", TITLE_INFO, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            'チェック済みのパスを指定する
            Dim isUNC As Boolean = False
            ' ChangeUNCPathToRealPath returns the converted path and sets isUNC by reference. The
            ' drive checks below run only when a non-empty, non-UNC path comes back.
            Dim pathNew As String = CommonFunc.ChangeUNCPathToRealPath(txtFolder.Text.Trim, isUNC)
            If pathNew <> "" And isUNC = False Then
                If Path.GetPathRoot(pathNew) = "" Then
                    MessageBox.Show(Me, "ルートパスが取得できないので、追加できません。", _
                        TITLE_INFO, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                ' ToUpper lets a:\ and b:\ match as well.
                If Path.GetPathRoot(pathNew).ToUpper = "A:\" Or Path.GetPathRoot(pathNew).ToUpper = "B:\" Then
                    MessageBox.Show(Me, "フロッピードライブは指定できません。", _
                        TITLE_INFO, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If

                '通常のフォルダの場合、ちゃんと存在するドライブなのかを確認(IsReady見ている)
                Dim drv As New DriveInfo(Path.GetPathRoot(pathNew))
                If drv Is Nothing Then
                    MessageBox.Show(Me, "指定されたドライブは存在しません。", _
                        TITLE_INFO, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                ' Unknown, NoRootDirectory, CDRom and Ram drives are refused. Network falls
                ' through with no action, as do Fixed and Removable.
                Select Case drv.DriveType
                    Case DriveType.Unknown, DriveType.NoRootDirectory, DriveType.CDRom, DriveType.Ram
                        '他にも使えないものあるけどとりあえず
                        MessageBox.Show(Me, "指定されたドライブは使用できません。", _
                            TITLE_INFO, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    Case DriveType.Network
                End Select
            End If

            'ベリファイ
            If isUNC Then
                'UNCの場合(実パスになっているが参照はUNCを用いる)
                If pathNew <> "" Then
                    'ただし、127.0.0.1経由と自IPアドレスによるローカルアクセスはカットする。
                    If _eModeAct = enmActMode.FS AndAlso pathNew.Substring(1, 1) = ":" Then
                        MessageBox.Show(Me, "自コンピュータ内の共有フォルダは、ツリー上部の<共有>から設定してください。", _
                                TITLE_ATTENTION, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return
                    End If

                    If CommonFunc.directoryExistsWithTimeout(pathNew, Me._timeOut) = False Then
                        MessageBox.Show(Me, "指定されたフォルダは存在しません。", _
                            TITLE_INFO, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    Else
                        'ここで、本来ならEasy同様にすればいいものをPro版にやらせてしまったのでとりあえず接続だけは保証されていることになったので、
                        'UNC型式であることを確認する
                        If pathNew.StartsWith("\\") = False Then
                            ' When the verified path is not in \\ form, the trimmed typed text is
                            ' stored instead, so the node keeps the UNC spelling.
                            pathNew = txtFolder.Text.Trim()
                        End If
                    End If
                End If
            Else
                If CommonFunc.directoryExistsWithTimeout(txtFolder.Text.Trim(), Me._timeOut) = False Then
                    MessageBox.Show(Me, "指定されたフォルダは存在しません。", _
                        TITLE_INFO, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                Else
                    ' For local folders the stored path is the trimmed typed text, not the
                    ' converted one.
                    pathNew = txtFolder.Text.Trim()
                End If
            End If

            '二重登録防止
            Dim isExists As Boolean = False
            ' UNC entries live under the last root. idx is the root count expected once that group
            ' exists: 2 for PC modes, and 3 or 4 for FS modes depending on IsInstalledSfs. If the
            ' tree has fewer roots, a FIX_OTHER root is appended first. For example, FS without
            ' SFS and only two roots gets a third.
            If isUNC Then
                Dim idx As Integer = 0
                Select Case _eModeAct
                    Case enmActMode.PC, enmActMode.PCPro
                        idx = 2
                    Case enmActMode.FS, enmActMode.FSPro
                        If CommonFunc.IsInstalledSfs = True Then
                            idx = 4
                        Else
                            idx = 3
                        End If
                End Select
                If Me.TreeViewFolder.Nodes.Count < idx Then
                    Me.TreeViewFolder.Nodes.Add(SetBackupFrom2.FIX_OTHER, SetBackupFrom2.FIX_OTHER)
                    Me.TreeViewFolder.Nodes.Item(Me.TreeViewFolder.Nodes.Count - 1).BackColor = Color.Black
                    Me.TreeViewFolder.Nodes.Item(Me.TreeViewFolder.Nodes.Count - 1).ImageIndex = 1
                    Me.TreeViewFolder.Nodes.Item(Me.TreeViewFolder.Nodes.Count - 1).SelectedImageIndex = 1
                End If
                ' The duplicate test compares node Text with the typed text, ignoring case, among
                ' the direct children of the last root only.
                For Each tnParentExists As TreeNode In Me.TreeViewFolder.Nodes.Item(Me.TreeViewFolder.Nodes.Count - 1).Nodes
                    If tnParentExists.Text.ToLower = txtFolder.Text.Trim.ToLower Then
                        isExists = True
                        Exit For
                    End If
                Next
            Else
                Dim tnFind As TreeNode = Nothing
                Dim localRootIndex As Integer = 0
                Select Case _eModeAct
                    Case enmActMode.PC, enmActMode.PCPro
                        localRootIndex = 0
                    Case enmActMode.FS, enmActMode.FSPro
                        localRootIndex = 1
                End Select
                ' A trailing separator is dropped so that the path matches the stored
                ' BackupObject: D:\ becomes D: and D:\data\ becomes D:\data.
                Dim path As String = txtFolder.Text.Trim
                If path.EndsWith(":\") Then
                    path = path.Substring(0, path.Length - 1)
                End If
                If path.EndsWith("\") Then
                    path = path.Substring(0, path.Length - 1)
                End If
                ' The search starts under the local root: index 0 in PC modes, index 1 in FS
                ' modes.
                FindPathFromTreeNode(Me.TreeViewFolder.Nodes.Item(localRootIndex), path, tnFind)
                If tnFind IsNot Nothing Then
                    isExists = True
                End If
            End If

            If isExists Then
                MessageBox.Show(Me, "すでに追加されています。", _
                    TITLE_INFO, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            '追加
            If isUNC Then
                'UNCの場合

                'スタブに登録
                Dim tSetSub As New clsSetting
                ' Apart from the path, the entry keeps the defaults from Initialize. In Easy
                ' screen mode the UNC entry starts inactive.
                tSetSub.Initialize(enmBackupKind.Folder, False)
                tSetSub.BackupObject = pathNew
                tSetSub.isNetworkDrive = False
                If Me._eModeScr = enmScrMode.Easy Then
                    tSetSub.IsDoAct = False
                End If

                'コントロール作成
                Dim idx As Integer = 0
                ' Target root for UNC nodes: 1 for PC modes. For FS modes it is 0 when
                ' CheckOwnSharedPath is true, otherwise 3 with SFS installed or 2 without. Because
                ' of the idx > 0 test, an idx of 0 adds nothing.
                Select Case _eModeAct
                    Case enmActMode.PC, enmActMode.PCPro
                        idx = 1
                    Case enmActMode.FS, enmActMode.FSPro
                        If CommonFunc.CheckOwnSharedPath(pathNew) Then
                            idx = 0
                        Else
                            If CommonFunc.IsInstalledSfs = True Then
                                idx = 3
                            Else
                                idx = 2
                            End If
                        End If
                End Select
                If idx > 0 Then
                    ' The path serves as both the key and the text of the new node. The Tag gets a
                    ' clone, so the node does not share tSetSub.
                    Me.TreeViewFolder.Nodes(idx).Nodes.Add(pathNew, pathNew)
                    Me.TreeViewFolder.Nodes(idx).Nodes(Me.TreeViewFolder.Nodes(idx).Nodes.Count - 1).ImageIndex = 4
                    Me.TreeViewFolder.Nodes(idx).Nodes(Me.TreeViewFolder.Nodes(idx).Nodes.Count - 1).SelectedImageIndex = 4
                    Me.TreeViewFolder.Nodes(idx).Nodes(Me.TreeViewFolder.Nodes(idx).Nodes.Count - 1).Tag = tSetSub.CloneCopy
                    Me.TreeViewFolder.Nodes(idx).Nodes(Me.TreeViewFolder.Nodes(idx).Nodes.Count - 1).ForeColor = GetNodeTextForeColor(tSetSub)
                    Me.TreeViewFolder.Nodes(idx).Expand()
                    Me.TreeViewFolder.Nodes(idx).EnsureVisible()
                End If

            Else
                'ローカルフォルダの場合


                'スタブに登録
                Dim tSetSub As New clsSetting
                tSetSub.Initialize(enmBackupKind.Folder, False)
                tSetSub.BackupObject = txtFolder.Text.Trim
                ' A local folder added here always starts active.
                tSetSub.IsDoAct = True
                tSetSub.isNetworkDrive = False

                'コントロール作成
                Dim idx As Integer = 0
                Select Case _eModeAct
                    Case enmActMode.PC, enmActMode.PCPro
                        idx = 0
                    Case enmActMode.FS, enmActMode.FSPro
                        idx = 1
                End Select
                ' Local folders are not inserted directly. SearchAndExpandTree is given the local
                ' root, the path and a clone of the setting, and a False result leads to the
                ' not-on-tree message.
                If SearchAndExpandTree(Me.TreeViewFolder.Nodes(idx), pathNew, tSetSub.CloneCopy) = False Then
                    MessageBox.Show(Me, "追加対象フォルダがツリー上に存在しません。", _
                    TITLE_INFO, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & _
                System.Reflection.MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message, _
                TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#End Region

#Region "TreeView内で利用するツールチップ"
    ''' <summary>
    ''' Depth-first search of topNode's descendants, not topNode itself, for a Tag whose
    ''' BackupObject equals path ignoring case. The match goes out through findNode, which is left
    ''' untouched on no match, so callers pass it in as Nothing. Any exception ends the search
    ''' silently.
    ''' </summary>
    Private Sub FindPathFromTreeNode(ByVal topNode As TreeNode, ByVal path As String, ByRef findNode As TreeNode)
        Dim tSet As clsSetting
        Try
            For Each node As TreeNode In topNode.Nodes
                '該当が見つかった時は停止(スタブチェック)
                tSet = DirectCast(node.Tag, clsSetting)
                ' A node with no Tag is never a match, but its children are still searched.
                If tSet IsNot Nothing AndAlso tSet.BackupObject.ToLower = path.ToLower Then
                    findNode = node
                    Exit Sub
                Else
                    '該当なしで子がある場合は降りていく
                    If node.Nodes.Count > 0 Then
                        FindPathFromTreeNode(node, path, findNode)
                        '降りつつ見つかった場合は上にあげるためにチェック
                        If findNode IsNot Nothing Then
                            Exit Sub
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "TreeView操作"
    ''' <summary>
    ''' 指定されたノードの配下すべてのノードに対して、チェックを入れる
    ''' </summary>
    ''' <param name="treeNode">走査するノード</param>
    ''' <param name="nodeChecked">ノードのチェック状態</param>
    ''' <remarks></remarks>
    Private Sub CheckAllChildNodes(ByVal tSetP As clsSetting, ByVal treeNode As TreeNode, ByVal nodeChecked As Boolean)
        ' Every descendant gets the same check state and IsDoAct. Each one is also colored from
        ' tSetP, the starting node's setting, rather than from its own. Setting Checked from code
        ' raises AfterCheck with Action Unknown.
        For Each node As TreeNode In treeNode.Nodes
            '選択ノードのチェックをセット
            node.Checked = nodeChecked
            '表示変更フォア系
            node.ForeColor = GetNodeTextForeColor(tSetP)
            If node.Tag Is Nothing = False Then
                DirectCast(node.Tag, clsSetting).IsDoAct = nodeChecked
            End If
            If node.Nodes.Count > 0 Then
                'サブノードがある場合(=フォルダの場合)、再帰
                Me.CheckAllChildNodes(tSetP, node, nodeChecked)
            End If
        Next
    End Sub
#End Region


#Region "ツリー操作"

#Region "カテゴリー"
    ''' <summary>
    ''' Has no body, so the category tree never cancels a check.
    ''' </summary>
    Private Sub TreeViewCategory_BeforeCheck(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeViewCategory.BeforeCheck

    End Sub

    Private Sub TreeViewCategory_AfterCheck(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewCategory.AfterCheck
        ' Changes made from code, such as the cascade in CheckAllChildNodes, are ignored here.
        If e.Action = TreeViewAction.Unknown Then Return
        '選択されたノードを保存
        Me.TreeViewCategory.SelectedNode = e.Node

        ChangeSettingForCategoryForEasy(sender, e)
        ' Only PC modes copy the category change across to the folder tree.
        If _eModeAct = enmActMode.PC Or _eModeAct = enmActMode.PCPro Then
            SetSpecialFolderSetttingToTreeViewFolder(e.Node)
            SetRejectFileAndFolderToTreeViewFolder(e.Node)
        End If
        If e.Node.Nodes.Count > 0 Then
            CheckAllChildNodes(DirectCast(e.Node.Tag, clsSetting), e.Node, e.Node.Checked)
        End If

        ' Checked nodes whose key is one of the listed names select combo index 2, other checked
        ' nodes select 1, and unchecking selects 0.
        If e.Node.Checked = True Then
            Select Case e.Node.Name
                Case "BK" _
                        , "OL" _
                        , "OE" _
                        , "TB" _
                        , "WM" _
                        , "WL" _
                        , "IE" _
                        , "FF" _
                        , "GC" _
                        , "EG" _
                        , "SF"
                    Me.cmbBackupMethod.SelectedIndex = 2
                Case Else
                    Me.cmbBackupMethod.SelectedIndex = 1
            End Select
        Else
            Me.cmbBackupMethod.SelectedIndex = 0
        End If
    End Sub
#End Region

#Region "フォルダ"
    Private Sub TreeViewFolder_BeforeCheck(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeViewFolder.BeforeCheck

    End Sub

    Private Sub TreeViewFolder_AfterCheck(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewFolder.AfterCheck
        ' Changes made from code are ignored, which includes the uncheck below when a folder is
        ' refused.
        If e.Action = TreeViewAction.Unknown Then Return
        '選択されたノードを保存
        Me.TreeViewFolder.SelectedNode = e.Node

        ' The folder path is the node's FullPath without the root caption, so "<ローカル>\D:\data"
        ' becomes "D:\data".
        Dim path As String = ""
        Select Case _eModeAct
            Case enmActMode.PC, enmActMode.PCPro
                path = e.Node.FullPath.Replace("<コンピュータ>\", "")
            Case enmActMode.FS, enmActMode.FSPro
                path = e.Node.FullPath.Replace("<ローカル>\", "")
        End Select
        ' The path is passed in lower case. Unchecking a refused node raises AfterCheck again with
        ' Action Unknown, and that call returns at once.
        If IsExistsUnSelectFolder(path.ToLower) AndAlso e.Node.Checked Then
            MessageBox.Show(Me, "[" & path & "]を選択することはできません。", _
                TITLE_ATTENTION, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            e.Node.Checked = False
        Else
            ChangeSettingForFolderForEasy(sender, e)
            If _eModeAct = enmActMode.PC Or _eModeAct = enmActMode.PCPro Then
                SetSpecialFolderSetttingToTreeViewCategory(e.Node)
                SetRejectFolderToTreeViewCategory(e.Node)
            End If
            If e.Node.Nodes.Count > 0 Then
                CheckAllChildNodes(DirectCast(e.Node.Tag, clsSetting), e.Node, e.Node.Checked)
            End If
            ' The folder tree uses only combo index 1 (checked) or 0 (unchecked).
            If e.Node.Checked Then
                Me.cmbBackupMethod.SelectedIndex = 1
            Else
                Me.cmbBackupMethod.SelectedIndex = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' A plain exact comparison against each _listUnSelect entry, so trailing separators and case
    ''' must already match.
    ''' </summary>
    Private Function IsExistsUnSelectFolder(pathCheck As String) As Boolean
        For idx As Integer = 0 To Me._listUnSelect.Length - 1
            If pathCheck = Me._listUnSelect(idx) Then
                Return True
            End If
        Next
        Return False
    End Function

#End Region

#End Region

#Region "設定簡単操作追加"
    ''' <summary>
    ''' 追加されたノードに対し、設定ファイルの保存動作を行う
    ''' </summary>
    ''' <param name="sender">イベント発火元オブジェクト</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Sub ChangeSettingForFolderForEasy(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
        ' Builds a fresh setting for the checked node and replaces its Tag. Roots are skipped; the
        ' caller has already made e.Node the selected node.
        Try
            If IsNothing(Me.TreeViewFolder.SelectedNode) = True Then Return
            If Me.TreeViewFolder.SelectedNode.Level = 0 Then Return
            Dim tSetP As New clsSetting
            Dim tnParent As TreeNode = Nothing

            ' The top-level ancestor decides whether the node belongs to the SFS group.
            tnParent = Me.GetRootNode(e.Node)

            tSetP.Initialize(enmBackupKind.Folder, False)
            tSetP.BackupObject = e.Node.Name
            tSetP.BackupMode = enmBackupMode.Auto
            tSetP.IsDoAct = e.Node.Checked
            tSetP.isParent = True
            tSetP.myShare = CommonFunc.CheckOwnSharedPath(tSetP.BackupObject)
            ' Under FIX_SFS the setting uses secret mode with encryption on, compression off and
            ' DeleteMode 0. kindSfs is 2 for a node whose key is "SFS" and 1 for any other.
            If tnParent.Text = FIX_SFS Then
                '再帰用にシークレットフォルダー判定
                tSetP.BackupMode = enmBackupMode.SecretMode
                If tSetP.BackupObject = "SFS" Then
                    '特別にSFSフォルダなら…
                    tSetP.kindSfs = 2
                Else
                    '通常のフォルダなら…
                    tSetP.kindSfs = 1
                End If
                tSetP.DeleteMode = 0
                tSetP.IsCompress = False
                tSetP.IsEncryption = True
            End If
            e.Node.ForeColor = GetNodeTextForeColor(tSetP)

            Dim tnParentSetting As TreeNode = Nothing
            '自分が登録されていない → 自分がnodeの時はドライブトップバックアップの時に登録
            Dim tnSub As TreeNode = e.Node
            Dim tSetParent As ReadWriteXML.ReadWriteConfigXML.clsSetting
            Dim pathUnDo As String = ""
            Dim isUnDo As Boolean = False
            ' If an active parent setting is found, the node becomes a child: it is removed from
            ' the parent's reject list when checked and added to it when unchecked. Under an
            ' inactive parent it stays isParent. Whenever a parent is found, its network and share
            ' flags are copied.
            tSetParent = GetParentSetting(tnSub, tnParentSetting, pathUnDo, isUnDo)
            If tSetParent IsNot Nothing Then
                If tSetParent.IsDoAct Then
                    tSetP.isParent = False
                    If tSetP.IsDoAct Then
                        DelRejectFolder(e.Node.Name, tSetParent)
                    Else
                        AddRejectFolder(e.Node.Name, tSetParent)
                    End If
                    tnParentSetting.Tag = tSetParent
                End If
                tSetP.isNetworkDrive = tSetParent.isNetworkDrive
                tSetP.myShare = tSetParent.myShare
            End If
            ' For a non-UNC path, a \\ result from GetUNCFromFullPath marks a mapped network
            ' drive. An empty result leaves the flag as set above.
            Dim drv As String = CommonFunc.GetUNCFromFullPath(tSetP.BackupObject)
            If tSetP.BackupObject.StartsWith("\\") = False AndAlso drv <> "" Then
                If drv.StartsWith("\\") Then
                    tSetP.isNetworkDrive = True
                Else
                    tSetP.isNetworkDrive = False
                End If
            End If
            ' The whole Tag is replaced, so any earlier per-node options not set above are
            ' dropped.
            e.Node.Tag = tSetP

        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & _
                System.Reflection.MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message, TITLE_ERROR, _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Nodeを親を指定するNodeから、属性が区切りのNodeを取得する(nodeStart自身が区切りの場合はそのNodeを返す)
    ''' </summary>
    ''' <param name="nodeStart">属性を取得したいNode</param>
    ''' <returns>属性が区分けの場合はその設定、親がない場合はNothing、該当が見つからない場合もNothing</returns>
    ''' <remarks></remarks>
    Private Function GetRootNode(ByVal nodeStart As TreeNode) As TreeNode
        ' Walks up Parent until it reaches a top-level node and returns that node, or nodeStart
        ' itself when it has no parent.
        While True
            '親要素がない場合はその要素を返す
            If nodeStart.Parent Is Nothing Then Return nodeStart
            nodeStart = nodeStart.Parent
        End While
    End Function

    ''' <summary>
    ''' Nodeを親を指定するNodeから、属性が区切りのNodeの設定を取得する(nodeStart自身が区切りの場合でもその親のその設定を返す)
    ''' </summary>
    ''' <param name="nodeStart">属性を取得したいNode</param>
    ''' <returns>属性が区分けの設定、親がない場合はNothing、該当が見つからない場合もNothing</returns>
    ''' <remarks></remarks>
    Private Function GetParentNodeSetting(ByVal nodeStart As TreeNode) As clsSetting
        ' Starts at the parent, never at nodeStart itself, and returns a clone of the first
        ' ancestor setting marked isParent. It returns Nothing after passing the top level.
        While True
            '親要素がない場合
            If nodeStart.Parent Is Nothing Then Return Nothing
            nodeStart = nodeStart.Parent
            ' Every ancestor reached here is expected to hold a clsSetting in its Tag.
            Dim tSetP As clsSetting = DirectCast(nodeStart.Tag, clsSetting)
            '親要素の属性を返す(乗っ取り設定を返すようにするため、検索を外へ出した)
            If tSetP.isParent Then Return tSetP.CloneCopy
        End While
    End Function
#End Region

End Class

' Keeps the backup folder tree and the shared settings list _tSeparateSettingsBk.tSetting in step
' when a folder's backup kind changes. ChangeNodeStatus is the entry point. It finds the nearest
' ancestor that owns a setting and decides whether the node folds into that setting or gets its
' own. It then edits the ancestor's RejectFolder list through AddList and DelList and adds or
' replaces an entry in the list. After that it walks the subtree with ChangeStatusUnderNode and
' RejectFolderUnderNode, repaints icons with ChangeIcon and ChangeIconLowerNode, and reloads
' _tNowSetting. Node tags hold typNodeTag values whose index points into tSetting, and paths are
' matched case-insensitively in the form ConvertShareName produces.
Imports ReadWriteSettingFiles.ReadWriteSettingFiles
Imports AccessLog
Imports CommonVB.CommonFunc

Partial Public Class SettingBackup
    Inherits System.Windows.Forms.UserControl

#Region "メンバー"

    'チェック内容

    'チェック内容

#End Region


#Region "バックアップ/差分共通操作関数群"

    'ノードステータス変更
    Private Sub ChangeNodeStatus(nodeSelected As System.Windows.Forms.TreeNode, _
                                 eBackupKindFolder As enmBackupKindFolder, _
                                 Optional isSubordination As Boolean = False, _
                                 Optional isOnlyMe As Boolean = False)
        Try

            ' With no selected node there is nothing to change, so the tree and the settings list
            ' stay as they are.
            If nodeSelected Is Nothing Then Exit Sub

            Dim typNowTag As typNodeTag = nodeSelected.Tag
            Dim typParentNodeTag As New typNodeTag
            Dim ancestorNode = nodeSelected

            ' Climbs parent by parent until it reaches a tag with isTopSet, the nearest ancestor
            ' owning its own setting. If none is found, ancestorNode ends as Nothing and
            ' typParentNodeTag keeps the tag of the last ancestor visited. It keeps the empty New
            ' value only when the node itself has no parent.
            Do
                '一番上の枝の上部ノードを取得
                ancestorNode = ancestorNode.Parent

                If ancestorNode Is Nothing Then
                    Exit Do
                Else
                    typParentNodeTag = ancestorNode.Tag
                    If typParentNodeTag.isTopSet Then Exit Do
                End If
            Loop

            ' No owning ancestor exists, so the node has to carry its own setting.
            If ancestorNode Is Nothing Then typNowTag.isTopSet = True

            ' True means the node should be absorbed into the ancestor's setting instead of
            ' keeping a separate one.
            Dim isChangedParent As Boolean = False

            '強制上書きのチェック
            _tNowSetting.BackupKindFolder = eBackupKindFolder

            ' With isSubordination the merge is forced without comparing; otherwise the node
            ' merges only when _tNowSetting compares equal to the ancestor's stored setting.
            If isSubordination Then
                '強制上書き
                isChangedParent = True
            Else
                '通常のチェック
                If typParentNodeTag.path IsNot Nothing Then

                    ' Guards the list lookup; an empty list or an ancestor index of -1 leaves
                    ' isChangedParent False.
                    If (_tSeparateSettingsBk.tSetting.Count > 0) AndAlso _
                            typParentNodeTag.index >= 0 Then
                        isChangedParent = _tNowSetting.Compare(_tSeparateSettingsBk.tSetting(typParentNodeTag.index), True)
                    End If

                End If
            End If

            '上位ノードに合わせ動作状態も変更

            If isChangedParent Then

                ' An ancestor whose Act is Nothing cannot absorb the node, so the merge is
                ' cancelled.
                If typParentNodeTag.Act = enmActMode.Nothing Then isChangedParent = False

            End If

            '上位要素強制設定

            Select Case eBackupKindFolder

                ' Excluding a folder removes it from backup: the node's Act becomes Nothing
                ' whatever _tNowSetting.DoAct holds.
                Case enmBackupKindFolder.RejectFolder

                    typNowTag.BackupKind = enmBackupKindFolder.RejectFolder
                    typNowTag.Act = enmActMode.Nothing

                    ' Records the node's path, relative to the ancestor's BackupObject, in the
                    ' ancestor's exclusion list so the ancestor's backup skips this folder.
                    If typParentNodeTag.path IsNot Nothing And typParentNodeTag.index >= 0 Then
                        'バックアップ対象をNodeのTagに追加
                        AddList(_tSeparateSettingsBk.tSetting(typParentNodeTag.index).RejectFolder, _tSeparateSettingsBk.tSetting(typParentNodeTag.index).BackupObject, ConvertShareName(typNowTag.path, typNowTag.shareName))

                    End If

                    ' A node that owns a setting drops its own exclusions, since the folder itself
                    ' is now excluded.
                    If (typNowTag.isTopSet) AndAlso (typNowTag.index >= 0) Then
                        _tSeparateSettingsBk.tSetting(typNowTag.index).RejectFolder.Clear()
                    End If

                Case Else   '除外以外

                    typNowTag.BackupKind = eBackupKindFolder

                    ' Maps the requested action onto the node: modify stays modify only when
                    ' merging, otherwise it becomes add. add and backuponly pass through, and
                    ' Nothing is promoted to add on both the setting and the tag.
                    If _tNowSetting.DoAct = enmActMode.modify Then
                        If isChangedParent Then
                            typNowTag.Act = enmActMode.modify
                        Else
                            typNowTag.Act = enmActMode.add
                        End If
                    ElseIf _tNowSetting.DoAct = enmActMode.add Then
                        typNowTag.Act = enmActMode.add
                    ElseIf _tNowSetting.DoAct = enmActMode.backuponly Then
                        typNowTag.Act = enmActMode.backuponly
                    ElseIf _tNowSetting.DoAct = enmActMode.Nothing Then
                        _tNowSetting.DoAct = enmActMode.add
                        typNowTag.Act = enmActMode.add
                    End If

                    ' When merging, the node's path and any exclusion whose first segment equals
                    ' it are removed from the ancestor's list, and the node takes the ancestor's
                    ' kind and index. Otherwise the path is added to the ancestor's exclusions so
                    ' the subtree is backed up only by the node's own setting.
                    If typParentNodeTag.path IsNot Nothing And typParentNodeTag.index >= 0 Then
                        If isChangedParent Then
                            'バックアップ対象をNodeのTagを削除
                            DelList(_tSeparateSettingsBk.tSetting(typParentNodeTag.index).RejectFolder, _tSeparateSettingsBk.tSetting(typParentNodeTag.index).BackupObject, ConvertShareName(typNowTag.path, typNowTag.shareName))

                            typNowTag.BackupKind = typParentNodeTag.BackupKind


                            typNowTag.index = typParentNodeTag.index
                            typNowTag.isTopSet = False

                        Else
                            'バックアップ対象をNodeのTagに追加
                            AddList(_tSeparateSettingsBk.tSetting(typParentNodeTag.index).RejectFolder, _tSeparateSettingsBk.tSetting(typParentNodeTag.index).BackupObject, ConvertShareName(typNowTag.path, typNowTag.shareName))

                            typNowTag.isTopSet = True
                        End If


                    End If

            End Select

            '変更設定ファイルの有無をチェックし、存在しないならば追加
            Dim nSettingIndex As Integer = GetSettingIndex(typNowTag.path, typNowTag.shareName)
            ' Stays -1 unless an ancestor lookup below finds an entry.
            Dim nParentSettingIndex As Integer = -1
            ' Only set True for a non-excluded node that is not merged and has no entry yet, so
            ' excluding never creates a list entry.
            Dim isAddSetting As Boolean = False

            Select Case eBackupKindFolder
                '前の処理で最上位ノードに設定された場合、ノード上部か存在しないならば、該当設定は削除
                Case enmBackupKindFolder.RejectFolder
                    isAddSetting = False

                    ' An excluded node without its own entry only looks up the ancestor's entry;
                    ' otherwise the requested kind is stored on _tNowSetting before that entry is
                    ' overwritten below.
                    If (nSettingIndex < 0) AndAlso (typParentNodeTag.path IsNot Nothing) Then
                        nParentSettingIndex = GetSettingIndex(typParentNodeTag.path, typParentNodeTag.shareName)
                    Else
                        _tNowSetting.BackupKindFolder = eBackupKindFolder
                    End If
                Case Else
                    ' A node with no entry of its own looks up the ancestor's entry only when it
                    ' is being merged.
                    If nSettingIndex < 0 Then
                        If (typParentNodeTag.path IsNot Nothing) AndAlso (isChangedParent) Then
                            nParentSettingIndex = GetSettingIndex(typParentNodeTag.path, typParentNodeTag.shareName)
                        End If
                    End If
                    If (Not isChangedParent) AndAlso (nSettingIndex < 0) Then
                        isAddSetting = True
                    End If
            End Select
            '設定がない場合は追加
            If nSettingIndex < 0 Then
                ' Builds a fresh entry for the node from the control's current options, storing
                ' the two Boolean flags as 1 or 0 and starting with empty exclusion lists.
                If isAddSetting Then

                    _tNowSetting.BackupObject = ConvertShareName(typNowTag.path, typNowTag.shareName)
                    _tNowSetting.BackupSpeed = _backupSpeed
                    _tNowSetting.AutoCompleter = _autoCompleter
                    If _timeStampFAT Then
                        _tNowSetting.TimeStampFAT = 1
                    Else
                        _tNowSetting.TimeStampFAT = 0
                    End If
                    If _driveLetter Then
                        _tNowSetting.DriveLetter = 1
                    Else
                        _tNowSetting.DriveLetter = 0
                    End If

                    _tNowSetting.BackupKindFolder = eBackupKindFolder
                    _tNowSetting.DoAct = enmActMode.add
                    _tNowSetting.SetPassphrase(CommonVB.CommonFunc.DoEncryptPassphrase(""))

                    _tNowSetting.RejectFolder.Clear()
                    _tNowSetting.RejectFile.Clear()


                    ' The new entry takes its key from GetMaxKey over the existing entries.
                    _tNowSetting.keyLog = _tSeparateSettingsBk.GetMaxKey(_tNowSetting)

                    ' Count is the position the entry will occupy once it is appended at the end
                    ' of this method. For example, with 3 entries the new one lands at index 3.
                    typNowTag.index = _tSeparateSettingsBk.tSetting.Count
                    typNowTag.isTopSet = True

                End If
                '設定がある場合、判定処理実施
            Else

                ' For an existing entry, the action comes from the tag decided above. Nothing and
                ' backuponly entries keep no exclusions.
                _tNowSetting.DoAct = typNowTag.Act

                If _tNowSetting.DoAct = enmActMode.Nothing Or _
                       _tNowSetting.DoAct = enmActMode.backuponly Then
                    _tNowSetting.RejectFolder.Clear()
                    _tNowSetting.RejectFile.Clear()
                End If



                ' A merged node points at the ancestor's entry. Its own entry is marked modify
                ' unless the merge was forced, in which case it keeps the tag's action.
                If isChangedParent Then

                    If Not (isSubordination) Then
                        _tNowSetting.DoAct = enmActMode.modify
                    End If
                    typNowTag.index = typParentNodeTag.index
                Else
                    typNowTag.index = nSettingIndex

                End If

            End If

            ' The tag is stored back before the subtree walks, because they read startNode.Tag as
            ' their reference.
            nodeSelected.Tag = typNowTag

            ' Appends the new entry or replaces the existing one. When replacing, it keeps that
            ' entry's stored BackupObject and keyLog so the edit cannot change which folder or key
            ' the entry belongs to.
            If isAddSetting Then
                _tSeparateSettingsBk.tSetting.Add(_tNowSetting.CloneCopy)
            ElseIf nSettingIndex >= 0 Then
                _tNowSetting.BackupObject = _tSeparateSettingsBk.tSetting(nSettingIndex).GetBackupObject
                _tNowSetting.keyLog = _tSeparateSettingsBk.tSetting(nSettingIndex).keyLog
                _tSeparateSettingsBk.tSetting(nSettingIndex) = _tNowSetting.CloneCopy
            ElseIf nParentSettingIndex >= 0 Then
            End If

            '配下のキーファイル更新
            ChangeStatusUnderNode(nodeSelected, nodeSelected)

            ' Runs after ChangeStatusUnderNode because it reads the DoDelete flags that pass has
            ' just set.
            RejectFolderUnderNode(nodeSelected, nodeSelected)

            'ノードアイコンの変更
            If typParentNodeTag.path Is Nothing Then
                ' Without an ancestor tag the icon is judged on its own; otherwise an excluded
                ' ancestor is passed on to CheckInclude.
                ChangeIcon(nodeSelected)
            Else
                ChangeIcon(nodeSelected, typParentNodeTag.BackupKind = enmBackupKindFolder.RejectFolder)
            End If

            '下位ノードのアイコン
            If Not isOnlyMe Then

                ' Re-tags and repaints every descendant unless the caller limited the change to
                ' this node.
                ChangeIconLowerNode(nodeSelected)
            End If

            ' Reloads _tNowSetting from the stored entry so later edits start from what is in the
            ' list; a newly appended entry is the last one.
            If nSettingIndex >= 0 Then
                _tNowSetting = _tSeparateSettingsBk.tSetting(nSettingIndex).CloneCopy
            ElseIf isAddSetting Then
                _tNowSetting = _tSeparateSettingsBk.tSetting(_tSeparateSettingsBk.tSetting.Count - 1).CloneCopy
            End If


            ' Root-folder options apply only to a node that owns a BackupRootFolder setting.
            grpBoxShell.Enabled = ((typNowTag.BackupKind = enmBackupKindFolder.BackupRootFolder) And (typNowTag.isTopSet))
            btnRejectFile.Enabled = (typNowTag.BackupKind <> enmBackupKindFolder.RejectFolder)
            ' Subordination is disabled on a drive root. For example, "C:\" equals
            ' GetPathRoot("C:\"), while "C:\Data" does not.
            btnSubordination.Enabled = (typNowTag.path.ToLower <> IO.Path.GetPathRoot(typNowTag.path).ToLower)

        Catch ex As Exception
            ' Logs the failure and rethrows with the method name prefixed, so callers see which
            ' step failed.
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Sys, Now, AccessLog.AccessLog.enmMessageLevel.Err, Name, System.Reflection.MethodInfo.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "", "")
            Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod().Name & ":" & ex.Message)
        End Try
    End Sub

    '下位の設定パスをすべて変更
    Private Sub ChangeStatusUnderNode(startNode As System.Windows.Forms.TreeNode, _
                                      checkNode As System.Windows.Forms.TreeNode)
        ' Walks every descendant of checkNode recursively while comparing each against the fixed
        ' startNode, and updates their tags and list entries.
        Try

            '変更単位のノードの情報取得
            Dim typStartTagData As typNodeTag = startNode.Tag

            Dim typCheckTagData As New typNodeTag

            ' A start node without a list entry has no setting to compare against.
            If typStartTagData.index < 0 Then Exit Sub

            For Each checkChildNode As System.Windows.Forms.TreeNode In checkNode.Nodes

                typCheckTagData = checkChildNode.Tag

                '設定ファイルになければ
                If (typCheckTagData.index < 0) AndAlso (typCheckTagData.isTopSet = False) AndAlso (typCheckTagData.BackupKind = enmBackupKindFolder.RejectFolder) Then
                    ' An excluded child that has neither its own entry nor an index inherits the
                    ' start node's kind and index.
                    typCheckTagData.BackupKind = typStartTagData.BackupKind
                    typCheckTagData.index = typStartTagData.index

                    checkChildNode.Tag = typCheckTagData

                Else

                    Dim nowStatus As typSetting


                    nowStatus.Initialize()
                    ' Works on a clone of the child's entry; the list is written only for children
                    ' that own a setting.
                    nowStatus = _tSeparateSettingsBk.tSetting(typCheckTagData.index).CloneCopy

                    ' A child owning a different entry that equals the start node's setting is
                    ' redundant, so it is flagged for deletion and reduced to backuponly.
                    If (typStartTagData.index <> typCheckTagData.index) AndAlso (typCheckTagData.isTopSet) AndAlso _
                        nowStatus.Compare(_tSeparateSettingsBk.tSetting(typStartTagData.index)) Then
                        nowStatus.SetDoDelete(True)
                        nowStatus.SetDoAct(enmActMode.backuponly)
                    Else

                        ' Here a top child whose setting compares equal must share the start
                        ' node's index and gets modify. A differing one gets add, and non-top
                        ' children only have DoDelete cleared.
                        nowStatus.SetDoDelete(False)
                        If typCheckTagData.isTopSet Then

                            '親設定と比較
                            If nowStatus.Compare(_tSeparateSettingsBk.tSetting(typStartTagData.index)) Then
                                '親設定と同じ
                                nowStatus.SetDoAct(enmActMode.modify)
                            Else
                                '親設定と違う
                                nowStatus.SetDoAct(enmActMode.add)
                            End If

                        End If

                    End If

                    ' Only children that own a setting get their tag action and list entry
                    ' updated.
                    If typCheckTagData.isTopSet Then

                        typCheckTagData.Act = nowStatus.DoAct
                        checkChildNode.Tag = typCheckTagData

                        _tSeparateSettingsBk.tSetting(typCheckTagData.index) = nowStatus.CloneCopy

                    End If
                End If

                ' Recursion continues under every child, whichever branch it took.
                ChangeStatusUnderNode(startNode, checkChildNode)

            Next


        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Sys, Now, AccessLog.AccessLog.enmMessageLevel.Err, Name, System.Reflection.MethodInfo.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "", "")
            Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod().Name & ":" & ex.Message)
        End Try

    End Sub

    '下位ノードにある除外設定の差し替え
    Private Sub RejectFolderUnderNode(startNode As System.Windows.Forms.TreeNode, checkNode As System.Windows.Forms.TreeNode)

        ' Adds the path of every descendant that owns a setting to the start node's exclusions, so
        ' the start setting skips subtrees that are backed up separately.
        Try

            '変更単位のノードの情報取得
            Dim typStartTagData As typNodeTag = startNode.Tag

            Dim typCheckTagData As New typNodeTag

            ' Without a start entry there is no exclusion list to extend.
            If typStartTagData.index < 0 Then Exit Sub

            For Each checkChildNode As System.Windows.Forms.TreeNode In checkNode.Nodes

                typCheckTagData = checkChildNode.Tag
                '設定ファイルにある場合

                If typCheckTagData.isTopSet Then

                    ' Entries flagged for deletion by ChangeStatusUnderNode are not excluded,
                    ' since their folders fall back to the start setting.
                    If Not _tSeparateSettingsBk.tSetting(typCheckTagData.index).DoDelete Then

                        AddList(_tSeparateSettingsBk.tSetting(typStartTagData.index).RejectFolder, _tSeparateSettingsBk.tSetting(typStartTagData.index).BackupObject, ConvertShareName(typCheckTagData.path, typCheckTagData.shareName))

                    End If

                End If

                ' Descends into every child so exclusions are collected at any depth.
                RejectFolderUnderNode(startNode, checkChildNode)

            Next


        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Sys, Now, AccessLog.AccessLog.enmMessageLevel.Err, Name, System.Reflection.MethodInfo.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "", "")
            Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod().Name & ":" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Removes from rejectFolder each entry equal to strPath taken relative to strBackup, and each
    ''' entry whose first segment equals it. For example, with strBackup "D:\Work" and strPath
    ''' "D:\Work\A", it removes "A" and "A\B" but keeps "B\A". Matching ignores case.
    ''' </summary>
    Private Sub DelList(ByRef rejectFolder As List(Of String), _
                        ByVal strBackup As String, _
                        ByVal strPath As String)

        Try

            Dim nCount As Integer = 0

            Dim listDelIndex As New List(Of Integer)

            ' Removes the backup object's text and then one leading backslash to get the relative
            ' form used in the list.
            strPath = strPath.Replace(strBackup, "")

            If strPath.Substring(0, 1) = "\" Then strPath = strPath.Remove(0, 1)


            For Each list As String In rejectFolder

                If list.ToLower = strPath.ToLower Then
                    ' Indices are collected first because the list cannot be changed while For
                    ' Each is enumerating it.
                    listDelIndex.Add(nCount)

                Else

                    Dim strList() = Split(list, "\")

                    If strList IsNot Nothing Then

                        If strList(0).ToLower = strPath.ToLower Then listDelIndex.Add(nCount)

                    End If

                End If

                nCount += 1

            Next

            '後ろから消さないと、インデックスがずれる
            For cntIndex = listDelIndex.Count - 1 To 0 Step -1

                rejectFolder.RemoveAt(listDelIndex(cntIndex))

            Next


        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Sys, Now, AccessLog.AccessLog.enmMessageLevel.Err, Name, System.Reflection.MethodInfo.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "", "")
            Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod().Name & ":" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Adds strPath relative to strBackup unless an entry matching case-insensitively exists. For
    ''' example, "D:\Work\Logs" under "D:\Work" becomes "Logs".
    ''' </summary>
    Private Sub AddList(ByRef rejectFolder As List(Of String), _
                        ByVal strBackup As String, _
                        ByVal strPath As String)

        Try

            Dim strRejectPath As String = strPath.Replace(strBackup, "")

            If strRejectPath.StartsWith("\") Then strRejectPath = strRejectPath.Remove(0, 1)

            For Each list As String In rejectFolder

                ' A duplicate leaves the list unchanged.
                If list.ToLower = strRejectPath.ToLower Then Exit Sub

            Next

            rejectFolder.Add(strRejectPath)

        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Sys, Now, AccessLog.AccessLog.enmMessageLevel.Err, Name, System.Reflection.MethodInfo.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "", "")
            Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod().Name & ":" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Recursively re-tags and repaints every descendant of checkNode from the parent's tag
    ''' downward.
    ''' </summary>
    Private Sub ChangeIconLowerNode(checkNode As TreeNode)

        Try

            ' A leaf has nothing to update.
            If checkNode.GetNodeCount(False) = 0 Then Exit Sub
            'ノードの情報をTagから取得
            Dim typParentTagData As typNodeTag = checkNode.Tag
            Dim typLowerTagData As New typNodeTag

            For Each lowerNode As System.Windows.Forms.TreeNode In checkNode.Nodes
                typLowerTagData = lowerNode.Tag

                ' A child that owns a setting with action add keeps it unless it has the same kind
                ' and an equal setting to the parent. In that case its entry becomes backuponly
                ' and the child folds into the parent's entry.
                If typLowerTagData.isTopSet And typLowerTagData.Act = enmActMode.add Then
                    If typParentTagData.BackupKind = typLowerTagData.BackupKind Then
                        '親と同じ環境
                        If _tSeparateSettingsBk.tSetting(typParentTagData.index).Compare(_tSeparateSettingsBk.tSetting(typLowerTagData.index)) Then
                            _tSeparateSettingsBk.tSetting(typLowerTagData.index).SetDoAct(enmActMode.backuponly)
                            typLowerTagData.isTopSet = False
                            typLowerTagData.index = typParentTagData.index
                            typLowerTagData.BackupKind = typParentTagData.BackupKind

                            If typParentTagData.Act = enmActMode.add And typLowerTagData.Act = enmActMode.Nothing Then _
                                 typLowerTagData.Act = enmActMode.modify

                            lowerNode.Tag = typLowerTagData


                        End If
                    End If

                Else
                    ' Every other child simply inherits the parent's kind, action and index and
                    ' loses top status, including children owning a setting with another action.
                    typLowerTagData.BackupKind = typParentTagData.BackupKind
                    typLowerTagData.Act = typParentTagData.Act
                    typLowerTagData.index = typParentTagData.index
                    typLowerTagData.isTopSet = False
                    lowerNode.Tag = typLowerTagData


                End If
                ' Descendants of an excluded parent are drawn grey; the rest are repainted from
                ' their own tag.
                If typParentTagData.BackupKind = enmBackupKindFolder.RejectFolder Then
                    'アイコンを灰色に
                    ChangeIcon(lowerNode, True)
                Else
                    'アイコンを白に
                    ChangeIcon(lowerNode)
                End If
                'さらに下に降りていく（再起呼び出し）
                ChangeIconLowerNode(lowerNode)
            Next
        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Sys, Now, AccessLog.AccessLog.enmMessageLevel.Err, Name, System.Reflection.MethodInfo.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "", "")
            Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod().Name & ":" & ex.Message)
        End Try

    End Sub

    'チェックボックスの状態に応じて、テキスト、背景を設定
    Private Sub ChangeIcon(changeNode As System.Windows.Forms.TreeNode, _
                           Optional isJudgeNodeReject As Boolean = False)

        Try

            ' Sets the unchecked icon first, so any kind and action pair not matched below keeps
            ' it.
            Dim typChangeTag As typNodeTag = changeNode.Tag

            changeNode.ImageIndex = enmImages.iconUncheckEmptyFolder
            changeNode.SelectedImageIndex = enmImages.iconUncheckEmptyFolder

            Select Case typChangeTag.isTopSet
                Case False
                    ' Nodes without their own setting show the excluded icon or the inherited
                    ' kind's check icon. A Nothing action exits early and leaves the unchecked
                    ' icon.
                    If typChangeTag.BackupKind = enmBackupKindFolder.RejectFolder Then
                        changeNode.ImageIndex = enmImages.iconUncheckEmptyFolder
                        changeNode.SelectedImageIndex = enmImages.iconUncheckEmptyFolder
                    Else
                        Select Case typChangeTag.BackupKind
                            Case enmBackupKindFolder.BackupFolder
                                If typChangeTag.Act = enmActMode.Nothing Then Exit Sub
                                '白
                                changeNode.ImageIndex = enmImages.iconCheckEmptyNormalFolder
                                changeNode.SelectedImageIndex = enmImages.iconCheckEmptyNormalFolder

                            Case enmBackupKindFolder.BackupRootFolder
                                If typChangeTag.Act = enmActMode.Nothing Then Exit Sub
                                '黒
                                changeNode.ImageIndex = enmImages.iconCheckEmptyRootFolder
                                changeNode.SelectedImageIndex = enmImages.iconCheckEmptyRootFolder

                        End Select
                    End If

                Case True
                    Select Case typChangeTag.BackupKind
                        Case enmBackupKindFolder.BackupFolder
                            ' CheckInclude decides between the enabled and modified icon. The
                            ' enabled icon is shown only for add, while the modified branch also
                            ' shows the plain check icon for modify.
                            If CheckInclude(typChangeTag.path, typChangeTag.index, typChangeTag.shareName, isJudgeNodeReject) Then
                                If typChangeTag.Act = enmActMode.add Then
                                    '黄色
                                    changeNode.ImageIndex = enmImages.iconKeyEnebledNormalFolder
                                    changeNode.SelectedImageIndex = enmImages.iconKeyEnebledNormalFolder
                                End If
                            Else
                                If typChangeTag.Act = enmActMode.add Then
                                    '水色
                                    changeNode.ImageIndex = enmImages.iconKeyModifiedNormalFolder
                                    changeNode.SelectedImageIndex = enmImages.iconKeyModifiedNormalFolder
                                ElseIf typChangeTag.Act = enmActMode.modify Then
                                    '青
                                    changeNode.ImageIndex = enmImages.iconCheckEmptyNormalFolder
                                    changeNode.SelectedImageIndex = enmImages.iconCheckEmptyNormalFolder
                                End If

                            End If

                        Case enmBackupKindFolder.BackupRootFolder
                            ' Same choice as for BackupFolder, using the root-folder icons.
                            If CheckInclude(typChangeTag.path, typChangeTag.index, typChangeTag.shareName, isJudgeNodeReject) Then
                                If typChangeTag.Act = enmActMode.add Then
                                    '橙色
                                    changeNode.ImageIndex = enmImages.iconKeyEnebledRootFolder
                                    changeNode.SelectedImageIndex = enmImages.iconKeyEnebledRootFolder
                                End If
                            Else
                                If typChangeTag.Act = enmActMode.add Then
                                    '薄い橙色
                                    changeNode.ImageIndex = enmImages.iconKeyModifiedRootFolder
                                    changeNode.SelectedImageIndex = enmImages.iconKeyModifiedRootFolder
                                ElseIf typChangeTag.Act = enmActMode.modify Then

                                    '黒
                                    changeNode.ImageIndex = enmImages.iconCheckEmptyRootFolder
                                    changeNode.SelectedImageIndex = enmImages.iconCheckEmptyRootFolder
                                End If

                            End If

                        Case enmBackupKindFolder.RejectFolder

                            '灰色
                            changeNode.ImageIndex = enmImages.iconUncheckEmptyFolder
                            changeNode.SelectedImageIndex = enmImages.iconUncheckEmptyFolder

                        Case Else

                    End Select

                Case Else


            End Select


        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Sys, Now, AccessLog.AccessLog.enmMessageLevel.Err, Name, System.Reflection.MethodInfo.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "", "")
            Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod().Name & ":" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the tag for nodeTmp. A new node gets initial values from index or its parent, and an
    ''' existing tag is updated from the given arguments.
    ''' </summary>
    Private Function ReplaceNodeTag(nodeTmp As System.Windows.Forms.TreeNode, _
                                         Optional path As String = "", _
                                         Optional index As Integer = -1, _
                                         Optional sharepoint As String = "") As typNodeTag


        Try

            Dim typNow As New typNodeTag


            Dim isTopSet As Boolean = False

            'ノードタグにデータがない場合（ノード作成直後）
            If nodeTmp.Tag Is Nothing Then

                'パスからキーファイルの存在する設定一覧のIndexを取得

                If index >= 0 Then
                    ' A given index makes the node own that entry, copying the entry's kind and
                    ' DoAct.
                    isTopSet = True
                    typNow.Initialize(path, index, isTopSet, _tSeparateSettingsBk.tSetting(index).BackupKindFolder, sharepoint, _tSeparateSettingsBk.tSetting(index).DoAct)
                ElseIf nodeTmp.Parent IsNot Nothing Then
                    ' Without an index the node inherits the parent's index and kind. Its action
                    ' is Nothing when the parent has no entry, or the parent entry's DoAct
                    ' otherwise.
                    Dim typParent As typNodeTag = nodeTmp.Parent.Tag

                    If typParent.index < 0 Then
                        typNow.Initialize(path, typParent.index, isTopSet, typParent.BackupKind, sharepoint, enmActMode.Nothing)
                    Else
                        typNow.Initialize(path, typParent.index, isTopSet, typParent.BackupKind, sharepoint, _tSeparateSettingsBk.tSetting(typParent.index).DoAct)
                    End If

                Else
                    ' A parentless node with no entry starts excluded with index -1.
                    typNow.Initialize(path, -1, False, enmBackupKindFolder.RejectFolder, sharepoint, enmActMode.Nothing)
                End If

            Else
                typNow = nodeTmp.Tag
                ' Only arguments that differ from their defaults overwrite the existing fields.
                If path <> "" Then typNow.path = path
                If index > -1 Then typNow.index = index
                If sharepoint <> "" Then typNow.shareName = sharepoint
                ' Top status and kind are recomputed from the path and sharepoint arguments, not
                ' from the stored tag. With the default empty path GetSettingIndex returns -1, so
                ' isTopSet becomes False.
                If GetSettingIndex(path, sharepoint) >= 0 Then
                    typNow.isTopSet = True
                Else
                    typNow.isTopSet = False
                End If

                typNow.BackupKind = GetBackupKind(path, sharepoint)

            End If

            Return typNow

        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Sys, Now, AccessLog.AccessLog.enmMessageLevel.Err, Name, System.Reflection.MethodInfo.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "", "")
            Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod().Name & ":" & ex.Message)
        End Try

    End Function
    ''' <summary>
    ''' Converts a path to the form stored in BackupObject. A UNC path on this machine becomes
    ''' "&lt;share&gt;" followed by the rest, and a bare drive such as "C:" becomes "C:\".
    ''' </summary>
    Private Function ConvertShareName(strCnv As String, _
                                      Optional ByVal shareName As String = "") As String

        Try


            ' Paths already in "<share>" form and other local paths are returned unchanged, apart
            ' from the drive fix.
            If strCnv.Substring(0, 2) <> "\\" Then

                If strCnv.Substring(0, 1) <> "<" Then

                    If strCnv.EndsWith(":") Then

                        strCnv = strCnv & "\"

                    End If
                End If

                Return strCnv
            Else

                ' For example, on machine "PC1" with share "Docs", "\\PC1\Docs\A" becomes
                ' "<Docs>\A".
                Return "<" & shareName & ">" & strCnv.Replace("\\" & System.Environment.MachineName & "\" & shareName, "")

            End If
        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Sys, Now, AccessLog.AccessLog.enmMessageLevel.Err, Name, System.Reflection.MethodInfo.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "", "")
            ' Unlike the other methods, a failure here is logged and returns an empty string
            ' instead of rethrowing.
            Return ""
        End Try


    End Function

    '指定パスのキーファイルインデックス取得
    Private Function GetSettingIndex(checkPath As String, _
                                     Optional ByVal shareName As String = "") As Integer

        Try

            ' A blank path never matches an entry.
            If checkPath.Trim = "" Then Return -1


            ' Normalises the path with ConvertShareName so it is compared in the same form as the
            ' stored BackupObject, ignoring case.
            checkPath = ConvertShareName(checkPath, shareName).ToLower

            For cnt = 0 To _tSeparateSettingsBk.tSetting.Count - 1

                ' The first matching entry wins. For example, "C:\Data" matches a stored "c:\data"
                ' at whatever position it sits.
                If _tSeparateSettingsBk.tSetting(cnt).BackupObject.ToLower = checkPath Then Return cnt

            Next

            ' -1 signals that no entry exists, which callers test with < 0.
            Return -1

        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Sys, Now, AccessLog.AccessLog.enmMessageLevel.Err, Name, System.Reflection.MethodInfo.GetCurrentMethod().Name, 0, 0, 0, "", ex.Message, "", "", "")
            Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod().Name & ":" & ex.Message)
        End Try

    End Function


#End Region
End Class

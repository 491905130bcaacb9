' Builds and drives the folder tree on this settings control. Shared folders and local drives
' become top-level nodes, and each is filled with two levels of subfolders. Every node carries a
' typNodeTag holding its path, its setting index, its share name and its backup kind. Selecting a
' node copies the matching entry of _tSeparateSettingsBk into _tNowSetting, shows it through
' DispCommonPart and enables the option groups by the node's action mode, and _lastNode keeps that
' node for the next BeforeSelect. ExpandNode refills a node's children and marks reject-folder
' matches as FolderNONE, while SetNodePropertyUnderTwo and SetNodePropertyUnder update icons for
' nodes that have an active setting.
Option Explicit On
Partial Public Class SettingBackup
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Only writes the tag of the previously selected node to a test label and never cancels the
    ''' selection. Until one AfterSelect has completed, _lastNode is Nothing and nothing is shown.
    ''' </summary>
    Private Sub TreeViewBackup_BeforeSelect(sender As Object, e As TreeViewCancelEventArgs) Handles TreeViewBackup.BeforeSelect
        Try

            If _lastNode Is Nothing Then Return

            Dim oldNodeTag As typNodeTag

            oldNodeTag = DirectCast(_lastNode.Tag, typNodeTag)

            lblTestB.Text = oldNodeTag.path & " " & oldNodeTag.index.ToString & " " & oldNodeTag.isTopSet.ToString & " " & oldNodeTag.BackupKind.ToString & " " & oldNodeTag.shareName

        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.AppLog, Now, AccessLog.AccessLog.enmMessageLevel.Error, Me.Name, _
            System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
            Throw New System.ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Errors here are logged and shown in a message box instead of being rethrown, because this
    ''' runs as an event handler.
    ''' </summary>
    Private Sub TreeViewBackup_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeViewBackup.AfterSelect
        Try

            Dim nowNodeTag As typNodeTag
            nowNodeTag = DirectCast(e.Node.Tag, typNodeTag)

            lblTestA.Text = nowNodeTag.path & " " & nowNodeTag.index.ToString & " " & nowNodeTag.isTopSet.ToString & " " & nowNodeTag.BackupKind.ToString & " " & nowNodeTag.shareName

            ' A UNC path (starting with \\) is checked by directory existence, and a local path by
            ' drive readiness. If the folder is unavailable, the main group is disabled and the
            ' method returns before _tNowSetting or _lastNode change, so BeforeSelect keeps
            ' showing the earlier node.
            If nowNodeTag.path.StartsWith("\\") = True Then
                '共有フォルダの場合
                Dim chkExists As Boolean
                chkExists = IO.Directory.Exists(CommonVB.CommonFunc.AddFolderSlash(nowNodeTag.path))
                grpBoxMain.Enabled = chkExists
                If chkExists = False Then Return
            Else
                Dim drvInfoTmp As New IO.DriveInfo(GetRootPath(CommonVB.CommonFunc.AddFolderSlash(nowNodeTag.path)))
                grpBoxMain.Enabled = drvInfoTmp.IsReady
                If drvInfoTmp.IsReady = False Then Return

            End If


            ' Resets the schedule label to the not-set text, so a node without a schedule never
            ' keeps the text from the previous node.
            lblSchdule.Text = "設定無"


            ' A non-negative index means the node has its own setting. The form works on the
            ' result of CloneCopy rather than on the list entry. The tag's BackupKind then
            ' overrides the stored kind, so a folder that ExpandNode marked FolderNONE is shown as
            ' excluded.
            If nowNodeTag.index >= 0 Then

                _tNowSetting = _tSeparateSettingsBk.tSetting(nowNodeTag.index).CloneCopy()
                _tNowSetting.BackupKindFolder = nowNodeTag.BackupKind

                If _tNowSetting.BackupKindFolder = CommonVB.CommonFunc.enmBackupKindFolder.FolderSCHEDULE Then
                    'スケジュールは月～日の曜日を調べる
                    For idxWeek = 0 To _tNowSetting.DayOfWeek.Length - 1
                        ' The schedule counts as set as soon as any DayOfWeek entry has at least
                        ' one element, and the loop stops at the first such day.
                        If _tNowSetting.DayOfWeek(idxWeek).Count > 0 Then
                            lblSchdule.Text = "設定有"
                            Exit For
                        End If
                    Next
                End If

            Else
                ' A negative index means no setting. Forcing FolderNONE makes DispCommonPart
                ' select the last backup-method item.
                _tNowSetting.Initialize()
                _tNowSetting.BackupKindFolder = CommonVB.CommonFunc.enmBackupKindFolder.FolderNONE

            End If

            ' Fills the controls before the group enabling below, so the enabled states set
            ' afterwards win over anything DispCommonPart leaves behind.
            DispCommonPart()

            ' BACKUP enables the shell group only for a schedule on a top-level setting
            ' (isTopSet). Any other mode except NO_BACKUP enables it for any schedule node.
            ' NO_BACKUP disables all four groups and leaves the reject-file controls as they were.
            Select Case nowNodeTag.Act
                Case ReadWriteSettingFiles.ReadWriteSettingFiles.enmActMode.BACKUP

                    grpBoxCompress.Enabled = True
                    grpBoxEncryption.Enabled = True
                    grpBoxSaveDel.Enabled = True
                    grpBoxShell.Enabled = If(nowNodeTag.BackupKind = CommonVB.CommonFunc.enmBackupKindFolder.FolderSCHEDULE And nowNodeTag.isTopSet = True, True, False)

                    ' The reject-file button and label follow the tag's kind: hidden or disabled
                    ' for FolderNONE, shown otherwise.
                    If nowNodeTag.BackupKind = CommonVB.CommonFunc.enmBackupKindFolder.FolderNONE Then
                        btnRejectFile.Enabled = False
                        lblRejectFile.Visible = False
                    Else
                        btnRejectFile.Enabled = True
                        lblRejectFile.Visible = True
                    End If

                Case ReadWriteSettingFiles.ReadWriteSettingFiles.enmActMode.NO_BACKUP
                    grpBoxCompress.Enabled = False
                    grpBoxEncryption.Enabled = False
                    grpBoxSaveDel.Enabled = False
                    grpBoxShell.Enabled = False

                Case Else
                    grpBoxCompress.Enabled = True
                    grpBoxEncryption.Enabled = True
                    grpBoxSaveDel.Enabled = True
                    grpBoxShell.Enabled = If(nowNodeTag.BackupKind = CommonVB.CommonFunc.enmBackupKindFolder.FolderSCHEDULE, True, False)

            End Select

            ' Set only after the whole display has succeeded, so the next BeforeSelect describes
            ' this node.
            _lastNode = e.Node

            lblTestQ.Text = _tSeparateSettingsBk.tSetting.Count.ToString


            Dim chkPassFlg As Boolean = False

            ' Scans every entry of _tSeparateSettingsComp with no early exit. Any entry with the
            ' same BackupObject (case-insensitive) and encryption on switches the button to its
            ' confirm caption.
            For idx = 0 To _tSeparateSettingsComp.tSetting.Count - 1
                If _tSeparateSettingsComp.tSetting(idx).BackupObject.ToLower = _tNowSetting.BackupObject.ToLower Then
                    If _tSeparateSettingsComp.tSetting(idx).IsEncryption = True Then
                        chkPassFlg = True
                    End If
                End If
            Next

            If chkPassFlg = True Then
                btnPassword.Text = "パスワード確認"
            Else
                btnPassword.Text = "パスワード設定"
            End If

        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.AppLog, Now, AccessLog.AccessLog.enmMessageLevel.Error, Me.Name, _
            System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Returns at once for a node with no children, so leaf nodes are never filled here. Otherwise
    ''' DispNodeUnderTwoHierarchy clears and rebuilds the children, and each new child is then
    ''' checked against every setting's reject folders.
    ''' </summary>
    Private Sub ExpandNode(node As TreeNode)

        Try

            If node.Nodes.Count = 0 Then Return

            Dim nowNodeTag As typNodeTag

            nowNodeTag = DirectCast(node.Tag, typNodeTag)

            Dim nodeSetting As typNodeTag = New typNodeTag
            Dim keyPath As String = ""

            DispNodeUnderTwoHierarchy(node, nowNodeTag.shareName)


            For Each nodeTmp As TreeNode In node.Nodes
                nodeSetting = DirectCast(nodeTmp.Tag, typNodeTag)


                keyPath = ""

                For iSetting = 0 To _tSeparateSettingsBk.tSetting.Count - 1

                    ' A BackupObject written as "<share>" names a share and becomes a UNC key. For
                    ' example, "<docs>" on machine PC1 gives "\\PC1\docs". Other objects are used
                    ' as a lower-cased path.
                    If _tSeparateSettingsBk.tSetting(iSetting).BackupObject.StartsWith("<") Then
                        Dim BackupObjectTmp As String = _tSeparateSettingsBk.tSetting(iSetting).BackupObject
                        BackupObjectTmp = Replace(BackupObjectTmp, "<", "")
                        BackupObjectTmp = Replace(BackupObjectTmp, ">", "")
                        keyPath = "\\" & System.Environment.MachineName & "\" & BackupObjectTmp
                    Else
                        keyPath = _tSeparateSettingsBk.tSetting(iSetting).BackupObject.ToLower
                    End If

                    ' For a top-set child, a setting is considered only when its key equals the
                    ' node's own path.
                    If nodeSetting.isTopSet = True Then
                        If nodeSetting.path.ToLower <> keyPath.ToLower Then Continue For
                    End If

                    For Each folderRejectTmp In _tSeparateSettingsBk.tSetting(iSetting).RejectFolder
                        ' The reject path is keyPath joined with the reject entry and compared
                        ' case-insensitively. For example, "c:\data" plus "tmp" gives
                        ' "c:\data\tmp", which matches a node whose path is "C:\Data\tmp".
                        If IO.Path.Combine(keyPath, folderRejectTmp).ToLower = nodeSetting.path.ToLower Then
                            For Each tSettingTmp In _tSeparateSettingsBk.tSetting
                                ' A top-set node keeps its kind when any setting's BackupObject
                                ' equals its path in "<share>\..." form; the loop then jumps to
                                ' the next setting.
                                If nodeSetting.isTopSet = True AndAlso tSettingTmp.BackupObject.ToLower = ChangeShareToOriginal(nodeSetting.path.ToLower, nodeSetting.shareName) Then GoTo nextSetting
                            Next
                            ' Otherwise the node is excluded, and the updated tag is stored back
                            ' on the node so that later reads of Tag see FolderNONE.
                            nodeSetting.BackupKind = CommonVB.CommonFunc.enmBackupKindFolder.FolderNONE

                            nodeTmp.Tag = nodeSetting
                            GoTo nextSetting

                        End If
                    Next
' Target of both GoTo jumps: ends the checks for the current setting and continues with the next
' one.
nextSetting:
                Next

                ' Runs once per child after every setting has been checked, so the icon reflects
                ' the final tag.
                ChangeIcon(nodeTmp, False)

            Next

        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.AppLog, Now, AccessLog.AccessLog.enmMessageLevel.Error, Me.Name, _
            System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
            Throw New System.ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try

    End Sub

    Private Sub DispCommonPart()

        Try
            ' _isPossibleChange stays False while the controls are filled and turns True only at
            ' the end. If an exception occurs part-way, it stays False.
            _isPossibleChange = False

            '種別
            btnSchedule.Enabled = If(_tNowSetting.BackupKindFolder = CommonVB.CommonFunc.enmBackupKindFolder.FolderSCHEDULE, True, False)


            '圧縮
            rdbCompression1.Checked = Not _tNowSetting.IsCompress
            rdbCompression2.Checked = _tNowSetting.IsCompress

            '暗号化
            rdbEncryption1.Checked = Not _tNowSetting.IsEncryption
            rdbEncryption2.Checked = _tNowSetting.IsEncryption
            lblPasswd.Visible = _tNowSetting.IsEncryption

            ' Shows the set text only when the stored passphrase is non-empty and also decrypts to
            ' non-empty text. Because And does not short-circuit, DoDecryptPassphrase is called
            ' even for an empty value.
            If _tNowSetting.PassPhrase <> "" And CommonVB.CommonFunc.DoDecryptPassphrase(_tNowSetting.PassPhrase) <> "" Then
                lblPasswd.Text = "設定有"
            Else
                lblPasswd.Text = "設定無"
            End If

            '実行種別
            cmbBackupMethod.SelectedIndex = -1

            ' NO_BACKUP and FolderNONE both select the last combo item. Any other kind is used
            ' directly as the index, so the item order must follow enmBackupKindFolder. Resetting
            ' to -1 first means an unchanged index still raises a selection change.
            If _tNowSetting.DoAct = ReadWriteSettingFiles.ReadWriteSettingFiles.enmActMode.NO_BACKUP Then
                cmbBackupMethod.SelectedIndex = cmbBackupMethod.Items.Count - 1
            Else

                If _tNowSetting.BackupKindFolder = CommonVB.CommonFunc.enmBackupKindFolder.FolderNONE Then
                    cmbBackupMethod.SelectedIndex = cmbBackupMethod.Items.Count - 1
                Else
                    cmbBackupMethod.SelectedIndex = _tNowSetting.BackupKindFolder
                End If
            End If

            '保存世代と削除方法
            If _tNowSetting.SaveGeneration = 0 Then
                cmbGeneration.SelectedIndex = 0
            Else
                cmbGeneration.SelectedIndex = 1
                numUpDwGeneration.Value = _tNowSetting.SaveGeneration
            End If

            ' DeleteMode is used directly as the combo index.
            cmbDelMethod.SelectedIndex = _tNowSetting.DeleteMode

            ' Script and argument are joined with one space, so an empty script with no argument
            ' still gives a single space.
            txtShellBefore.Text = _tNowSetting.ScriptBefore & " " & _tNowSetting.ArgBefore
            txtShellAfter.Text = _tNowSetting.ScriptAfter & " " & _tNowSetting.ArgAfter

            txtDomain.Text = _tNowSetting.DomainName
            txtAccount.Text = _tNowSetting.ExecuteUser

            ' Decodes ExecutePass through EzCrypt into a buffer of the same length, then reads it
            ' as ASCII and trims trailing NUL characters.
            If _tNowSetting.ExecutePass.Length > 0 Then
                Dim passTmp(_tNowSetting.ExecutePass.Length - 1) As Byte
                CommonVB.CommonFunc.EzCrypt(_tNowSetting.ExecutePass, passTmp(0))
                txtPasswd.Text = System.Text.Encoding.ASCII.GetString(passTmp).TrimEnd(Chr(0))
            Else
                txtPasswd.Text = ""
            End If

            _isPossibleChange = True

        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.AppLog, Now, AccessLog.AccessLog.enmMessageLevel.Error, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")

            Throw New System.ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the tree and rebuilds it: share nodes first, then local drive nodes, each filled two
    ''' levels deep by DispNodeUnderTwoHierarchy.
    ''' </summary>
    Private Sub DispTreeView(trvTmp As TreeView)
        Try


            trvTmp.Nodes.Clear()

            _listShare = CommonVB.CommonFunc.GetSharedResources(False)

            Dim drive_Title As String = ""
            Dim drive_Path As String

            For Each li As KeyValuePair(Of String, String) In _listShare

                ' Skips shares whose name ends in "$" and shares whose folder does not exist.
                If li.Key.EndsWith("$") Then Continue For
                If IO.Directory.Exists(CommonVB.CommonFunc.AddFolderSlash(li.Value)) = False Then Continue For

                drive_Title = li.Key

                With trvTmp
                    .Nodes.Add("共有<" & drive_Title & ">")
                    ' The tag path is the UNC form, while the setting is looked up by "<name>"
                    ' together with the share name.
                    .Nodes(.Nodes.Count - 1).Tag = ReplaceNodeTag(.Nodes(.Nodes.Count - 1), "\\" & System.Environment.MachineName & "\" & drive_Title, GetSettingIndex("<" & drive_Title & ">", drive_Title), drive_Title)
                    DispNodeUnderTwoHierarchy(.Nodes(.Nodes.Count - 1), drive_Title)
                End With
            Next

            _listShare.Clear()

            _listLocal = GetLocalResources()

            drive_Path = ""

            For Each li As KeyValuePair(Of String, String) In _listLocal

                ' Drives A: and B: never get a node.
                If li.Key = "A:" Or li.Key = "B:" Then Continue For

                drive_Path = li.Key

                With trvTmp
                    .Nodes.Add("ローカルディスク<" & drive_Path & ">")
                    ' The node path gets a trailing backslash, for example "C:\" (a root that has
                    ' one already, such as "/", keeps it), but the setting is looked up by the bare key, for example "C:".
                    .Nodes(.Nodes.Count - 1).Tag = ReplaceNodeTag(.Nodes(.Nodes.Count - 1), CommonVB.CommonFunc.AddFolderSlash(drive_Path), GetSettingIndex(drive_Path, ""), "")
                    DispNodeUnderTwoHierarchy(.Nodes(.Nodes.Count - 1), "")
                End With
            Next

            _listLocal.Clear()

        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.AppLog, Now, AccessLog.AccessLog.enmMessageLevel.Error, Me.Name, _
            System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
            Throw New System.ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Clears the node, then adds its subfolders and their subfolders, skipping System-attribute
    ''' folders and the Windows folder. Reject folders from _tSettingMainBk are applied only to the
    ''' first level. Grandchildren get no children, so ExpandNode returns at once for them until
    ''' they become parents.
    ''' </summary>
    Private Sub DispNodeUnderTwoHierarchy(nodeTop As TreeNode, Optional sharepoint As String = "")

        Try

            With nodeTop

                .Nodes.Clear()

                Dim nodeSetting As typNodeTag = DirectCast(.Tag, typNodeTag)
                Dim dirInfoTop As New IO.DirectoryInfo(CommonVB.CommonFunc.AddFolderSlash(nodeSetting.path))

                If dirInfoTop.Exists = False Then Exit Sub

                For Each subDirInfo As IO.DirectoryInfo In dirInfoTop.GetDirectories()

                    If (subDirInfo.Attributes And IO.FileAttributes.System) = IO.FileAttributes.System Then Continue For
                    If subDirInfo.FullName.ToLower = Environment.GetEnvironmentVariable("windir").ToLower Then Continue For

                    For Each rejectFolderTmp As String In _tSettingMainBk.RejectFolderName
                        ' A matching reject folder skips the child completely and jumps to
                        ' nextline.
                        If subDirInfo.FullName.ToLower = rejectFolderTmp.ToLower Then GoTo nextline
                    Next

                    .Nodes.Add(subDirInfo.Name)
                    .Nodes(.Nodes.Count - 1).Tag = ReplaceNodeTag(.Nodes(.Nodes.Count - 1), subDirInfo.FullName, GetSettingIndex(subDirInfo.FullName, sharepoint), sharepoint)
                    .Nodes(.Nodes.Count - 1).Nodes.Clear()

                    ' Access denied while listing one child's subfolders is swallowed, so that
                    ' child stays in the tree with no children.
                    Try
                        Dim dirInfo2Top As New IO.DirectoryInfo(CommonVB.CommonFunc.AddFolderSlash(subDirInfo.FullName))

                        For Each subDirInfo2 As IO.DirectoryInfo In dirInfo2Top.GetDirectories()

                            If (subDirInfo2.Attributes And IO.FileAttributes.System) = IO.FileAttributes.System Then Continue For
                            If subDirInfo2.FullName.ToLower = (Environment.GetEnvironmentVariable("windir")).ToLower Then Continue For

                            .Nodes(.Nodes.Count - 1).Nodes.Add(subDirInfo2.Name)
                            .Nodes(.Nodes.Count - 1).Nodes(.Nodes(.Nodes.Count - 1).Nodes.Count - 1).Tag = ReplaceNodeTag(.Nodes(.Nodes.Count - 1).Nodes(.Nodes(.Nodes.Count - 1).Nodes.Count - 1), subDirInfo2.FullName, GetSettingIndex(subDirInfo2.FullName, sharepoint), sharepoint)
                            .Nodes(.Nodes.Count - 1).Nodes(.Nodes(.Nodes.Count - 1).Nodes.Count - 1).Nodes.Clear()

                        Next
                    Catch ex As UnauthorizedAccessException

                    End Try
nextline:
                Next
            End With

        Catch ex As UnauthorizedAccessException
            '' 以下のエラーはキャッチし続行します
        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.AppLog, Now, AccessLog.AccessLog.enmMessageLevel.Error, Me.Name, _
            System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
            Throw New System.ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' For each top node, the first matching setting decides the icon. A share node matches
    ''' "&lt;share&gt;" and a local node matches its path. NO_BACKUP leaves the icon as it is.
    ''' SetNodePropertyUnder then handles that node's children.
    ''' </summary>
    Private Sub SetNodePropertyUnderTwo(ByRef trvTmp As TreeView, tSeparateSettings As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateSettings)
        Try
            Dim checkNodeTag As typNodeTag = New typNodeTag

            For Each checkNode As TreeNode In trvTmp.Nodes
                checkNodeTag = CType(checkNode.Tag, typNodeTag)

                For Each tSetting As ReadWriteSettingFiles.ReadWriteSettingFiles.typSetting In tSeparateSettings.tSetting
                    If checkNodeTag.shareName <> "" Then
                        If tSetting.BackupObject.ToLower <> "<" & checkNodeTag.shareName.ToLower & ">" Then Continue For
                        If tSetting.DoAct = ReadWriteSettingFiles.ReadWriteSettingFiles.enmActMode.NO_BACKUP Then Exit For
                        ChangeIcon(checkNode, False)
                        Exit For
                    Else
                        If tSetting.BackupObject.ToLower = checkNodeTag.path.ToLower Then
                            If tSetting.DoAct = ReadWriteSettingFiles.ReadWriteSettingFiles.enmActMode.NO_BACKUP Then Exit For
                            ChangeIcon(checkNode, False)
                            Exit For
                        End If

                    End If
                Next

                SetNodePropertyUnder(checkNode, tSeparateSettings)

            Next

        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.AppLog, Now, AccessLog.AccessLog.enmMessageLevel.Error, Me.Name, _
            System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
            Throw New System.ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try

    End Sub

    Private Sub SetNodePropertyUnder(checkNode As TreeNode, tSeparateSettings As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateSettings)

        Try
            Dim checkNodeTag As typNodeTag = New typNodeTag
            Dim keyPath As String = ""

            For Each checkNodeTmp As TreeNode In checkNode.Nodes
                ' Level-1 children are processed. When recursion reaches a level-1 node, its first
                ' child is level 2 and the loop exits at once. So for a tree of drive (0), folder
                ' (1) and subfolder (2), only the folders get icons here.
                If checkNodeTmp.Level > 1 Then Exit For
                checkNodeTag = CType(checkNodeTmp.Tag, typNodeTag)
                For Each tSetting As ReadWriteSettingFiles.ReadWriteSettingFiles.typSetting In tSeparateSettings.tSetting

                    If checkNodeTag.shareName <> "" Then

                        ' Share children are compared in "<share>\sub" form produced by
                        ' ChangeShareToOriginal.
                        If tSetting.BackupObject.ToLower <> ChangeShareToOriginal(checkNodeTag.path, checkNodeTag.shareName) Then Continue For

                        If tSetting.DoAct = ReadWriteSettingFiles.ReadWriteSettingFiles.enmActMode.NO_BACKUP Then Exit For
                        ChangeIcon(checkNodeTmp, False)
                        Exit For
                    Else

                        If tSetting.BackupObject.ToLower = checkNodeTag.path.ToLower Then
                            If tSetting.DoAct = ReadWriteSettingFiles.ReadWriteSettingFiles.enmActMode.NO_BACKUP Then Exit For
                            ChangeIcon(checkNodeTmp, False)
                            Exit For
                        End If
                    End If

                Next

                SetNodePropertyUnder(checkNodeTmp, tSeparateSettings)

            Next

        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.AppLog, Now, AccessLog.AccessLog.enmMessageLevel.Error, Me.Name, _
            System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
            Throw New System.ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Converts a UNC path into the "&lt;share&gt;" form that settings use, lower-cased. For
    ''' example, "\\PC1\Docs\Work" with share "Docs" gives "&lt;docs&gt;\work". The pattern needs a
    ''' backslash after the share name, so the share root "\\PC1\Docs" comes back only lower-cased.
    ''' A non-UNC path, or any exception, returns "".
    ''' </summary>
    Private Function ChangeShareToOriginal(sharePath As String, sharePoint As String) As String
        Try
            If sharePath.StartsWith("\\") = False Then
                Return ""
            End If

            Dim sharePathChange As String = sharePath.ToLower
            sharePathChange = sharePathChange.Replace("\\" & System.Environment.MachineName.ToLower & "\" & sharePoint.ToLower & "\", "<" & sharePoint.ToLower & ">\")

            Return sharePathChange
        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.AppLog, Now, AccessLog.AccessLog.enmMessageLevel.Error, Me.Name, _
            System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
            Return ""
        End Try
    End Function
End Class

' Fills a TreeView with folders that can be chosen as backup sources, and loads the stored setting
' for the node the user selects. The tree is built in a fixed order of root groups. In FS modes a
' share group comes first, then a local-drive group, then a group of secret-folder entries (FSPro
' only), and last a group of UNC paths taken from saved settings. Each leaf's Tag holds its own
' clone of a clsSetting. Saved active settings are then matched into the tree by
' SearchAndExpandTree, which tags, colours and checks the node they belong to. On selection,
' BeforeSelect refills the backup-method combo for the node's group, and AfterSelect shows the
' settings panel and calls SearchSetting, which loads the stored setting or writes defaults.
Imports System.IO
Imports System.Reflection
Imports CommonVB.CommonFunc
Imports ReadWriteXML.ReadWriteConfigXML
Partial Public Class SetBackupFrom2
    Inherits System.Windows.Forms.UserControl

#Region "Fields & Enms"

#End Region

#Region "Private Function"
    ''' <summary>
    ''' Rebuilds the whole tree from scratch and returns True on success, or False after showing the
    ''' error. idxNode always holds the index of the root just added, because it is incremented
    ''' right before each root Add. The share and secret groups are built only in some modes, so
    ''' every later root's index depends on which earlier roots were added.
    ''' </summary>
    Private Function DispTreeNodeForFreeFolder(ByVal treeViewTmp As TreeView, ByVal tSeparateSetting As ReadWriteXML.ReadWriteConfigXML.clsSeparateSettings) As Boolean
        Dim logicDrives() As String     'Logic Drives
        Dim objDrive As DriveInfo = Nothing
        Dim driveImageIndex As Integer
        ' Starts at -1 so that the first increment addresses root 0.
        Dim idxNode As Integer = -1
        Dim tSetting As ReadWriteXML.ReadWriteConfigXML.clsSetting = Nothing
        Try
            treeViewTmp.Nodes.Clear()
            Dim pathScan As String
            ''First: expand ready shared folder
            If _eModeAct = enmActMode.FS Or _eModeAct = enmActMode.FSPro Then
                idxNode += 1
                treeViewTmp.Nodes.Add("<共有>", "<共有>")
                treeViewTmp.Nodes(idxNode).BackColor = Color.Black
                treeViewTmp.Nodes(idxNode).ImageIndex = 1
                treeViewTmp.Nodes(idxNode).SelectedImageIndex = 1
                ' Entries are read as share name in the key and local path in the value. The value
                ' is checked with Directory.Exists, and the key becomes the node's label.
                Dim tmplist As Dictionary(Of String, String) = GetSharedResources(False)
                Dim shareName As String = ""
                For Each kvp As KeyValuePair(Of String, String) In tmplist
                    ' Share names ending in "$" are the hidden shares that Windows marks that way,
                    ' so they are left out.
                    If kvp.Key.EndsWith("$") Then
                        Continue For
                    End If
                    'Except SecretFolderFS
                    If kvp.Key.ToLower = "secretfolderfs" AndAlso kvp.Value.ToLower = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "RI\SecretFolderFS\ClientModule").ToLower Then
                        Continue For
                    End If
                    ' Shares whose local folder no longer exists get no node.
                    If Not Directory.Exists(AddFolderSlash(kvp.Value.ToString())) Then
                        Continue For
                    End If
                    shareName = kvp.Key.ToString
                    ' The key is the UNC path and the text is the bare share name. For example,
                    ' share "Docs" on machine "PC1" gets key "\\PC1\Docs" and text "Docs".
                    treeViewTmp.Nodes(idxNode).Nodes.Add("\\" & My.Computer.Name & "\" & shareName, shareName)
                    treeViewTmp.Nodes(idxNode).Nodes(treeViewTmp.Nodes(idxNode).Nodes.Count - 1).ImageIndex = 4
                    treeViewTmp.Nodes(idxNode).Nodes(treeViewTmp.Nodes(idxNode).Nodes.Count - 1).SelectedImageIndex = 4
                    ' The placeholder child gives the node an expand mark before any of its
                    ' subfolders are listed.
                    treeViewTmp.Nodes(idxNode).Nodes(treeViewTmp.Nodes(idxNode).Nodes.Count - 1).Nodes.Add("<<dummy>>", "<<dummy>>")

                    ' A default setting with myShare True is built for the share. The Tag receives
                    ' a clone so each node owns its own copy.
                    tSetting = New clsSetting
                    tSetting.Initialize(enmBackupKind.ShareFolder, False)
                    tSetting.BackupObject = "\\" & My.Computer.Name & "\" & shareName
                    tSetting.isNetworkDrive = False
                    tSetting.myShare = True
                    treeViewTmp.Nodes(idxNode).Nodes(treeViewTmp.Nodes(idxNode).Nodes.Count - 1).Tag = tSetting.CloneCopy
                Next
                tmplist.Clear()
                ' Places each active saved setting whose path is UNC and reachable under the share
                ' node that contains it.
                For idxSetting As Integer = 0 To tSeparateSetting.tSetting.Count - 1
                    Dim tSet As ReadWriteXML.ReadWriteConfigXML.clsSetting = tSeparateSetting.tSetting(idxSetting)
                    If Not tSet.IsDoAct Then
                        Continue For
                    End If
                    pathScan = tSet.BackupObject
                    If Not pathScan.StartsWith("\\") Then
                        Continue For
                    End If
                    ' Unreachable paths are skipped; the check is bounded by _timeOut.
                    If Not directoryExistsWithTimeout(pathScan, _timeOut) Then  '05/10/2012
                        Continue For
                    End If
                    Dim tmpPathScan As String = pathScan
                    ' A trailing backslash is added to both sides so prefixes match only on whole
                    ' names. Without it, "\\PC1\Docs2\x" would wrongly match the node
                    ' "\\PC1\Docs"; with it, "\\PC1\Docs2\x\" does not start with "\\PC1\Docs\".
                    If Not tmpPathScan.EndsWith("\") Then
                        tmpPathScan &= "\"
                    End If
                    For Each nodeScan As TreeNode In treeViewTmp.Nodes(idxNode).Nodes
                        Dim tmpNodeName As String = nodeScan.Name
                        If Not tmpNodeName.EndsWith("\") Then
                            tmpNodeName &= "\"
                        End If
                        If tmpPathScan.ToLower.StartsWith(tmpNodeName.ToLower) Then
                            ' Only the first share node that contains the path is searched.
                            SearchAndExpandTree(nodeScan, pathScan, tSet)
                            Exit For
                        End If
                    Next
                Next
            End If

            'Second: Local Drive
            idxNode += 1
            ' This root's text depends on the mode, but it sits at the same index either way.
            Select Case _eModeAct
                Case enmActMode.PC, enmActMode.PCPro
                    treeViewTmp.Nodes.Add("<コンピュータ>", "<コンピュータ>")
                Case enmActMode.FS, enmActMode.FSPro
                    treeViewTmp.Nodes.Add("<ローカル>", "<ローカル>")
            End Select
            treeViewTmp.Nodes(idxNode).ForeColor = Color.Black
            treeViewTmp.Nodes(idxNode).ImageIndex = 0
            treeViewTmp.Nodes(idxNode).SelectedImageIndex = 0
            ' GetLogicalDrives returns roots such as "C:\". They are cut to "C:" so they can be
            ' used as node keys.
            logicDrives = Directory.GetLogicalDrives
            For Each drvResource As String In logicDrives
                If drvResource.EndsWith("\") Then
                    drvResource = drvResource.Substring(0, 2)
                End If
                ' Drives A: and B: are never listed.
                If drvResource.ToUpper = "A:" Or drvResource.ToUpper = "B:" Then  '2003/01/28
                    Continue For
                End If
                objDrive = New DriveInfo(drvResource)
                Dim nodeName As String = drvResource
                ' Drives that are not ready, such as an empty removable reader, are skipped.
                ' Checking IsReady first keeps DriveType from being read on them.
                If objDrive Is Nothing OrElse objDrive.IsReady = False Then
                    Continue For
                End If
                ' Fixed drives get image 2, removable drives image 3, and network drives image 4.
                ' A network drive also shows its remote path in the text, for example "Z: (remote
                ' path)". Every other drive type is left out.
                Select Case objDrive.DriveType
                    Case DriveType.Fixed
                        driveImageIndex = 2
                    Case DriveType.Removable
                        driveImageIndex = 3
                    Case DriveType.Network
                        nodeName &= " (" & GetRemotePath(drvResource) & ")"
                        driveImageIndex = 4
                    Case Else
                        Continue For
                End Select
                ' The key stays the bare drive such as "Z:", even when the text carries the remote
                ' path.
                treeViewTmp.Nodes(idxNode).Nodes.Add(drvResource, nodeName)
                treeViewTmp.Nodes(idxNode).Nodes(treeViewTmp.Nodes(idxNode).Nodes.Count - 1).ImageIndex = driveImageIndex
                treeViewTmp.Nodes(idxNode).Nodes(treeViewTmp.Nodes(idxNode).Nodes.Count - 1).SelectedImageIndex = driveImageIndex
                treeViewTmp.Nodes(idxNode).Nodes(treeViewTmp.Nodes(idxNode).Nodes.Count - 1).Nodes.Add("<<dummy>>", "<<dummy>>")

                tSetting = New clsSetting
                tSetting.Initialize(enmBackupKind.ShareFolder, False)
                tSetting.BackupObject = drvResource
                tSetting.isNetworkDrive = objDrive.DriveType = DriveType.Network
                tSetting.myShare = False
                treeViewTmp.Nodes(idxNode).Nodes(treeViewTmp.Nodes(idxNode).Nodes.Count - 1).Tag = tSetting.CloneCopy
            Next
            ' Marks saved active non-secret settings under the drive node whose root matches. A
            ' UNC path gets a root like "\\server\share" from GetPathRoot, so it matches no drive
            ' here.
            For idxSetting As Integer = 0 To tSeparateSetting.tSetting.Count - 1
                If Not tSeparateSetting.tSetting(idxSetting).IsDoAct Then
                    Continue For
                End If
                If Not tSeparateSetting.tSetting(idxSetting).kindSfs = clsSetting.Sfs.OFF Then
                    Continue For
                End If
                pathScan = tSeparateSetting.tSetting(idxSetting).BackupObject
                If Not directoryExistsWithTimeout(pathScan, _timeOut) Then  '05/10/2012
                    Continue For
                End If
                For Each nodeScan As TreeNode In treeViewTmp.Nodes(idxNode).Nodes
                    ' Drive keys are stored without a backslash, such as "C:", so one is appended
                    ' to compare against GetPathRoot, such as "C:\" (a root that has one already, such as "/", keeps it).
                    If AddFolderSlash(nodeScan.Name).ToLower = Path.GetPathRoot(pathScan).ToLower Then
                        SearchAndExpandTree(nodeScan, pathScan, tSeparateSetting.tSetting(idxSetting))
                        Exit For
                    End If
                Next
            Next

            ''09/30/2011 -------------------------- start Edit
            If treeViewTmp.Nodes(idxNode).Nodes.Count > 0 AndAlso Not treeViewTmp.Nodes(idxNode).IsExpanded Then
                treeViewTmp.Nodes(idxNode).Expand()
            End If
            ''09/30/2011 -------------------------- end Edit
            If ((_eModeAct = enmActMode.PC) Or (_eModeAct = enmActMode.PCPro)) And _eModeScr = enmScrMode.Easy Then
                Return True
            End If
            ' The secret group exists only in FSPro with IsInstalledSfs true. In every other case
            ' the code jumps past the whole group.
            If _eModeAct = enmActMode.FSPro AndAlso IsInstalledSfs() Then
                idxNode += 1
                treeViewTmp.Nodes.Add(FIX_SFS, FIX_SFS)
                treeViewTmp.Nodes(idxNode).BackColor = Color.Black
                treeViewTmp.Nodes(idxNode).ImageIndex = 7
                treeViewTmp.Nodes(idxNode).SelectedImageIndex = 7
            Else
                GoTo lblSkipSecretFolder
            End If
            ' With no secret-folder list, the FSPro root stays empty and is not expanded.
            If _listSecretFolder Is Nothing Then GoTo lblSkipSecretFolder
            If _listSecretFolder.Count = 0 Then GoTo lblSkipSecretFolder
            ' Entry 0 is always added, whatever its Enabled flag. Its setting uses BackupObject
            ' "SFS" and kindSfs 2, while the entries after it use their share name and kindSfs 1.
            treeViewTmp.Nodes(idxNode).Nodes.Add(_listSecretFolder(0).ShareName, _listSecretFolder(0).NickName)
            treeViewTmp.Nodes(idxNode).Nodes(treeViewTmp.Nodes(idxNode).Nodes.Count - 1).ImageIndex = 7
            treeViewTmp.Nodes(idxNode).Nodes(treeViewTmp.Nodes(idxNode).Nodes.Count - 1).SelectedImageIndex = 7
            tSetting = New clsSetting
            tSetting.Initialize(enmBackupKind.ShareFolder, False)
            tSetting.BackupObject = "SFS"
            tSetting.isNetworkDrive = False
            tSetting.myShare = False
            tSetting.IsCompress = False
            tSetting.IsEncryption = True
            ' Secret entries default to encrypted, uncompressed, non-VSS settings with DeleteMode
            ' 0.
            tSetting.PassPhrase = DoEncryptPassphrase("")
            tSetting.kindSfs = 2
            tSetting.IsVSS = False
            tSetting.DeleteMode = 0
            treeViewTmp.Nodes(idxNode).Nodes(treeViewTmp.Nodes(idxNode).Nodes.Count - 1).Tag = tSetting.CloneCopy
            ''multi-folder sec
            For idx As Integer = 1 To _listSecretFolder.Count - 1
                If Not _listSecretFolder(idx).Enabled Then Continue For
                treeViewTmp.Nodes(idxNode).Nodes.Add(_listSecretFolder(idx).ShareName, _listSecretFolder(idx).NickName)
                treeViewTmp.Nodes(idxNode).Nodes(treeViewTmp.Nodes(idxNode).Nodes.Count - 1).ImageIndex = 7
                treeViewTmp.Nodes(idxNode).Nodes(treeViewTmp.Nodes(idxNode).Nodes.Count - 1).SelectedImageIndex = 7
                tSetting = New clsSetting
                tSetting.Initialize(enmBackupKind.ShareFolder, False)
                tSetting.BackupObject = _listSecretFolder(idx).ShareName
                tSetting.isNetworkDrive = False
                tSetting.myShare = False
                tSetting.IsCompress = False
                tSetting.IsEncryption = True
                tSetting.PassPhrase = DoEncryptPassphrase("")
                tSetting.kindSfs = 1
                tSetting.IsVSS = False
                tSetting.DeleteMode = 0
                treeViewTmp.Nodes(idxNode).Nodes(treeViewTmp.Nodes(idxNode).Nodes.Count - 1).Tag = tSetting.CloneCopy
            Next

            ''11/30/2011 -------------------------- start Edit
            For idxSetting As Integer = 0 To tSeparateSetting.tSetting.Count - 1
                If tSeparateSetting.tSetting(idxSetting).kindSfs = clsSetting.Sfs.OFF Then
                    Continue For
                End If
                If Not tSeparateSetting.tSetting(idxSetting).IsDoAct Then
                    Continue For
                End If
                For Each nodeScan As TreeNode In treeViewTmp.Nodes(idxNode).Nodes
                    Dim tmpFolderName As String = GetShareNameFromNick(nodeScan.Name).ToLower
                    Dim tmpBackupObject As String = tSeparateSetting.tSetting(idxSetting).BackupObject.ToLower
                    If tmpBackupObject = tmpFolderName Then
                        tSeparateSetting.tSetting(idxSetting).DeleteMode = 0
                        tSeparateSetting.tSetting(idxSetting).IsCompress = False
                        nodeScan.Tag = tSeparateSetting.tSetting(idxSetting).CloneCopy
                        nodeScan.Checked = tSeparateSetting.tSetting(idxSetting).IsDoAct
                        nodeScan.ForeColor = GetNodeTextForeColor(tSeparateSetting.tSetting(idxSetting))
                        Exit For
                    End If
                Next
            Next

            If treeViewTmp.Nodes(idxNode).Nodes.Count > 0 Then
                treeViewTmp.Nodes(idxNode).Expand()
            End If
' Both the non-FSPro path and the empty-list path land here, and the other group is still built.
lblSkipSecretFolder:
            ''11/30/2011 -------------------------- end Edit

            'Third: Other
            idxNode += 1
            treeViewTmp.Nodes.Add(FIX_OTHER, FIX_OTHER)
            treeViewTmp.Nodes(idxNode).BackColor = Color.Black
            treeViewTmp.Nodes(idxNode).ImageIndex = 1
            treeViewTmp.Nodes(idxNode).SelectedImageIndex = 1
            For idx As Integer = 0 To tSeparateSetting.tSetting.Count - 1
                If Not tSeparateSetting.tSetting(idx).BackupKind = enmBackupKind.ShareFolder Then
                    Continue For
                End If
                If tSeparateSetting.tSetting(idx).myShare Then
                    Continue For
                End If
                ''-------------------------- start Edit
                If Not tSeparateSetting.tSetting(idx).BackupObject.StartsWith("\\") Or tSeparateSetting.tSetting(idx).isNetworkDrive Then
                    Continue For
                End If
                ''-------------------------- end Edit
                pathScan = tSeparateSetting.tSetting(idx).BackupObject
                If Not directoryExistsWithTimeout(pathScan, _timeOut) Then  '05/10/2012
                    Continue For
                End If
                ' Unlike drive and share nodes, these children get no placeholder, so they have no
                ' subfolders to expand.
                treeViewTmp.Nodes(idxNode).Nodes.Add(tSeparateSetting.tSetting(idx).BackupObject, tSeparateSetting.tSetting(idx).BackupObject)
                treeViewTmp.Nodes(idxNode).Nodes(treeViewTmp.Nodes(idxNode).Nodes.Count - 1).Tag = tSeparateSetting.tSetting(idx).CloneCopy
                treeViewTmp.Nodes(idxNode).Nodes(treeViewTmp.Nodes(idxNode).Nodes.Count - 1).Checked = tSeparateSetting.tSetting(idx).IsDoAct
                treeViewTmp.Nodes(idxNode).Nodes(treeViewTmp.Nodes(idxNode).Nodes.Count - 1).ForeColor = GetNodeTextForeColor(tSeparateSetting.tSetting(idx))
            Next
            ' An empty other group is removed, and idxNode is stepped back so it again points at
            ' the last root left.
            If treeViewTmp.Nodes(idxNode).Nodes.Count > 0 Then
                treeViewTmp.Nodes(idxNode).Expand()
                treeViewTmp.Nodes(idxNode).EnsureVisible()
            Else
                treeViewTmp.Nodes(idxNode).Remove()
                idxNode -= 1
            End If
            Return True
        Catch ex As Exception
            ' The message names the reflected type and this method so the failing step can be
            ' found. The caller receives False.
            MessageBox.Show(Me, MethodBase.GetCurrentMethod.ReflectedType.Name & ":" & MethodBase.GetCurrentMethod.Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Recursively finds the node for path below startNode. On success it stores a clone of
    ''' tSetTarget in the Tag, sets the text colour, checks the node when the setting is active and
    ''' returns True. It never unchecks a node. The search checks startNode itself first, then the
    ''' keys of all its descendants, and then recurses into children whose key is a prefix of the
    ''' path.
    ''' </summary>
    Private Function SearchAndExpandTree(ByVal startNode As TreeNode, ByVal path As String, ByVal tSetTarget As clsSetting) As Boolean
        Dim isFirstLoop As Boolean = True
        Try
            Select Case tSetTarget.myShare
                Case False
                    ' Non-share settings match on the key, with a trailing slash on both sides.
                    ' Node "C:" and path "C:\" both become "C:\", so a drive-root setting lands on
                    ' the drive node.
                    If AddFolderSlash(startNode.Name).ToLower = AddFolderSlash(path).ToLower Then
                        startNode.Tag = tSetTarget.CloneCopy
                        startNode.ForeColor = GetNodeTextForeColor(tSetTarget)
                        If tSetTarget.IsDoAct Then
                            startNode.Checked = True
                        End If
                        Return True
                    End If
                Case True
                    If isFirstLoop Then
                        ' Share settings compare display paths, dropping the first segment (the
                        ' root's text) of FullPath. The path has "\\machine\" replaced by "\".
                        ' With machine "PC1", FullPath root\Docs\Sub gives "\Docs\Sub" and the
                        ' path "\\PC1\Docs\Sub" gives "\docs\sub", and these match in lower case.
                        Dim lstPath() As String = Split(startNode.FullPath, "\")
                        Dim tmpPath As String = ""
                        For i As Integer = 1 To lstPath.Length - 1
                            tmpPath &= "\" & lstPath(i)
                        Next i
                        If tmpPath.ToLower = path.ToLower.Replace("\\" & My.Computer.Name.ToLower & "\", "\").ToLower Then
                            startNode.Tag = tSetTarget.CloneCopy
                            startNode.ForeColor = GetNodeTextForeColor(tSetTarget)
                            If tSetTarget.IsDoAct Then
                                startNode.Checked = True
                            End If
                            Return True
                        End If
                    End If
            End Select
            ' A node whose only child is the placeholder is expanded and scrolled into view before
            ' its descendants are searched.
            If startNode.Nodes.Count = 1 Then
                If startNode.Nodes(0).Text = "<<dummy>>" Then
                    startNode.Expand()
                    startNode.EnsureVisible()
                End If
            End If
            ' Searches every descendant by key, not by text, and the first hit wins.
            Dim keySearch() As TreeNode = startNode.Nodes.Find(path, True)
            If keySearch.Length > 0 Then
                keySearch(0).Tag = tSetTarget.CloneCopy
                keySearch(0).ForeColor = GetNodeTextForeColor(tSetTarget)
                If tSetTarget.IsDoAct Then
                    keySearch(0).Checked = True
                End If
                Return True
            End If

            Dim strParent As String = GetRootNode(startNode).Text
            ' A node with no children that did not match ends the branch with False.
            If startNode.Nodes.Count = 0 Then
                Return False
            End If
            For Each nodeScan As TreeNode In startNode.Nodes
                ' Descends only into children whose key (the folder's path) is a prefix of the
                ' target path. For example, "c:\data\x" is matched against a child keyed
                ' "C:\Data", compared case-insensitively ("/" is taken as "\"). The display texts are
                ' not joined, as they do not make the path where the root already is a separator, such as "/".
                If AddFolderSlash(path.Replace("/", "\")).ToLower.StartsWith(AddFolderSlash(nodeScan.Name.Replace("/", "\")).ToLower) Then
                    ' Stops at the first child branch that succeeds; later siblings are not
                    ' searched.
                    If SearchAndExpandTree(nodeScan, path, tSetTarget) Then
                        Return True
                    End If
                End If

            Next
            Return False
        Catch ex As Exception
            MessageBox.Show(Me, MethodBase.GetCurrentMethod.ReflectedType.Name & ":" & MethodBase.GetCurrentMethod.Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Refills the backup-method combo and its autocomplete list to suit the node's group before
    ''' the node becomes selected. The three fixed parent texts each get their own lists. Every
    ''' other parent, including folder nodes deeper in the tree, falls to Case Else, where the lists
    ''' depend on the mode.
    ''' </summary>
    Private Sub TreeViewCategory_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeViewCategory.BeforeSelect
        Try
            ''09/29/2011 
            If e.Node.Level = 0 Then
                cmbBackupMethod.SelectedIndex = -1
                cmbDelMethod.SelectedIndex = -1
                cmbGeneration.SelectedIndex = -1
                Exit Sub
            End If
            Select Case e.Node.Parent.Text
                Case "メール"
                    cmbBackupMethod.Items.Clear()
                    cmbBackupMethod.Items.AddRange(BackUpMail)
                    cmbBackupMethod.AutoCompleteCustomSource.Clear()
                    cmbBackupMethod.AutoCompleteCustomSource.AddRange(BackUpItemMail)
                Case "インターネット"
                    cmbBackupMethod.Items.Clear()
                    cmbBackupMethod.Items.AddRange(BackUpInternet)
                    cmbBackupMethod.AutoCompleteCustomSource.Clear()
                    cmbBackupMethod.AutoCompleteCustomSource.AddRange(BackUpItemInternet)
                Case "その他"
                    cmbBackupMethod.Items.Clear()
                    cmbBackupMethod.Items.AddRange(BackUpSecretFolder)
                    cmbBackupMethod.AutoCompleteCustomSource.Clear()
                    cmbBackupMethod.AutoCompleteCustomSource.AddRange(BackUpItemSecretFolder)
                Case Else
                    cmbBackupMethod.Items.Clear()
                    cmbBackupMethod.AutoCompleteCustomSource.Clear()
                    ' Modes other than the PC and FS ones leave the combo empty.
                    Select Case _eModeAct
                        Case enmActMode.PC, enmActMode.PCPro
                            cmbBackupMethod.Items.AddRange(BackUpFolderPC)
                            cmbBackupMethod.AutoCompleteCustomSource.AddRange(BackUpItemFolderPC)
                        Case enmActMode.FS, enmActMode.FSPro
                            cmbBackupMethod.Items.AddRange(BackUpFolderFS)
                            cmbBackupMethod.AutoCompleteCustomSource.AddRange(BackUpItemFolderFS)
                    End Select
            End Select
        Catch ex As Exception
            MessageBox.Show(Me, MethodBase.GetCurrentMethod.ReflectedType.Name & ":" & MethodBase.GetCurrentMethod.Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs after BeforeSelect, so the combo already holds the group's items when SearchSetting
    ''' sets its indices. A root shows only the message label. Any other node enables the input
    ''' controls for that node, shows the panel and loads its setting.
    ''' </summary>
    Private Sub TreeViewCategory_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewCategory.AfterSelect
        Try
            If e.Node.Level = 0 Then
                PanelSetting.Visible = False
                lblMsg.Visible = True
            Else
                SetInputControlEnabled(True, e.Node)
                PanelSetting.Visible = True
                lblMsg.Visible = False
            End If
            If e.Node.Parent Is Nothing Then Exit Sub
            SearchSetting(e.Node)
        Catch ex As Exception
            MessageBox.Show(Me, MethodBase.GetCurrentMethod.ReflectedType.Name & ":" & MethodBase.GetCurrentMethod.Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Private sub"
    ''' <summary>
    ''' Loads the stored setting for the node into the panel, or writes defaults when none is found.
    ''' GetBackupKind supplies the kind and the text that SearchSettingByBackupKind looks the
    ''' setting up with.
    ''' </summary>
    Private Sub SearchSetting(ByVal node As TreeNode)
        Try
            'find setting
            Dim nodeText As String = ""   '' For Scan
            Dim eKind As enmBackupKind
            GetBackupKind(node, eKind, nodeText)
            ' An Others kind or an empty lookup text loads nothing, and the panel keeps whatever
            ' it showed before.
            If eKind = enmBackupKind.Others Or nodeText = "" Then
                Exit Sub
            End If
            Dim isFind As Boolean = False
            Dim tSet As clsSetting = SearchSettingByBackupKind(eKind, Nothing, nodeText)

            If tSet IsNot Nothing Then
                SetSettings(tSet)
            Else
                ' _isNoAction is held True only while the defaults below are assigned. Generation
                ' and delete both pick index 1, so each of those combos needs at least two items.
                _isNoAction = True
                cmbBackupMethod.SelectedIndex = 0
                cmbGeneration.SelectedIndex = 1
                cmbDelMethod.SelectedIndex = 1
                grpBoxSaveDel.Enabled = False
                chbLeaveGen.Checked = True
                chbVSS.Checked = False
                _isNoAction = False
            End If

        Catch ex As Exception
            MessageBox.Show(Me, MethodBase.GetCurrentMethod.ReflectedType.Name & ":" & MethodBase.GetCurrentMethod.Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class

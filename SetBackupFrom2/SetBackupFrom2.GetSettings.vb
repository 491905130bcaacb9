' Turns the check marks in the folder tree into a clsSeparateSettings list, merges that list into
' the shared _tSeparateSetting list, and also fills a category tree from settings and the
' registry. GetSeparateSettings starts a fresh list for the current mode and fills it by walking
' TreeViewFolder depth-first through SetSeparateSettingFromTreeViewFolder and
' CollectTreeViewFolderNodes. It then merges the list's secret-folder entries into
' _tSeparateSetting and copies the result to _tSeparateSettingR. SetUpdateInfo stores snapshot
' copies in the fields ending in S. GetChanged compares against those snapshots, and the tree walk
' reads _tSeparateSettingS for log prefixes, so the snapshot has to be taken before either runs.
' Most methods catch their own errors and show them in a message box instead of throwing.
Imports System.Security.AccessControl

Imports Microsoft.Win32
Imports ReadWriteXML.ReadWriteConfigXML
Imports CommonVB.CommonFunc

Partial Public Class SetBackupFrom2
    Inherits System.Windows.Forms.UserControl

#Region "ツリービューのチェックをSeparateSettingにセットする"
    ''' <summary>
    ''' Depth-first search below StartNode, which is not tested itself; returns True at the first
    ''' checked descendant at any depth. After a caught exception the message is shown and the
    ''' function ends with its default result, False.
    ''' </summary>
    Private Function CheckNodeChecked(ByVal StartNode As TreeNode) As Boolean
        Try
            Dim NodeTemp As TreeNode
            For Each NodeTemp In StartNode.Nodes
                If NodeTemp.Checked Then Return True
                If NodeTemp.Nodes.Count > 0 Then
                    If CheckNodeChecked(NodeTemp) Then Return True
                End If
            Next
            Return False
        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodInfo.GetCurrentMethod.Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region
    ''' <summary>
    ''' Builds a list from the tree and merges it into _tSeparateSetting, which is changed in place;
    ''' the caller gets a copy of the merged list, or Nothing after an error. A second call merges
    ''' again into the already merged list.
    ''' </summary>
    Public Function GetSeparateSettings() As clsSeparateSettings
        Try
            GetSeparateSettings = New clsSeparateSettings
            Dim posStartPrime As Integer
            Dim posStartPrimeSet2 As Integer
            ' PC and PCPro share one initialization, and FS and FSPro share the other.
            Select Case _eModeAct
                Case enmActMode.PC, enmActMode.PCPro
                    GetSeparateSettings.Initialize(enmMode.PC)
                Case enmActMode.FS, enmActMode.FSPro
                    GetSeparateSettings.Initialize(enmMode.FS)
            End Select
            ' After this call GetSeparateSettings holds what is checked in TreeViewFolder; from
            ' here on the list is only read while _tSeparateSetting is merged.
            SetSeparateSettingFromTreeViewFolder(GetSeparateSettings)

            Dim DoMerge As Boolean = False
            Dim IsOverlap As Boolean = False
            Dim LstIndexReject As New List(Of Integer)
            ' In PC modes both passes start at index 5, skipping the first five entries, which are
            ' the positions DispTreeNodeForCategory binds to the five library folders; FS modes
            ' compare from index 0.
            Select Case _eModeAct
                Case enmActMode.PC, enmActMode.PCPro
                    posStartPrime = 5
                    posStartPrimeSet2 = 5
                Case enmActMode.FS, enmActMode.FSPro
                    posStartPrime = 0 'ユーザー設定メイン分
                    posStartPrimeSet2 = 0
            End Select

            Dim c1 As Integer
            Dim c2 As Integer
            Dim KeySet1 As String
            Dim KeySet2 As String
            ' First pass over the main list's secret-folder entries. An exact key match overwrites
            ' the entry with the new one. A key lying inside a new entry's folder marks the entry
            ' for removal. With neither, the entry is kept but switched off.
            For c1 = posStartPrime To _tSeparateSetting.tSetting.Count - 1            ' メイン分(BaseSetting)をチェック
                If _tSeparateSetting.tSetting(c1).BackupKind = enmBackupKind.SecretFolder Then 'シークレットフォルダー
                    DoMerge = False : IsOverlap = False
                    KeySet1 = "" : KeySet2 = ""
                    ' Keys are lower-cased paths; a network-drive path that does not start with
                    ' "\\" goes through GetUNCFromFullPath so both lists are compared in the same
                    ' form.
                    If _tSeparateSetting.tSetting(c1).isNetworkDrive AndAlso Not _tSeparateSetting.tSetting(c1).BackupObject.StartsWith("\\") Then
                        KeySet2 = GetUNCFromFullPath(_tSeparateSetting.tSetting(c1).BackupObject).ToLower
                    Else
                        KeySet2 = _tSeparateSetting.tSetting(c1).BackupObject.ToLower ' KeyはBackupObject
                    End If
                    For c2 = posStartPrimeSet2 To GetSeparateSettings.tSetting.Count - 1 ' SF分(GetSeparateSettings)とチェック
                        If GetSeparateSettings.tSetting(c2).isNetworkDrive AndAlso Not GetSeparateSettings.tSetting(c2).BackupObject.StartsWith("\\") Then
                            KeySet1 = GetUNCFromFullPath(GetSeparateSettings.tSetting(c2).BackupObject).ToLower
                        Else
                            KeySet1 = GetSeparateSettings.tSetting(c2).BackupObject.ToLower ' KeyはBackupObject
                        End If
                        ' Exit For leaves c2 on the matching index, which the merge step reads. An
                        ' overlap does not stop the loop, so a later exact match still wins over
                        ' an earlier overlap.
                        If KeySet1 = KeySet2 Then ' メイン分のBackupObjectがシークレットフォルダーにもあればマージ対象待避
                            DoMerge = True : Exit For
                        ElseIf KeySet2.StartsWith(If(KeySet1.EndsWith("\"), KeySet1, KeySet1 & "\"), StringComparison.Ordinal) Then ' メイン分のBackupObjectがシークレットフォルダーに含まれる場合
                            IsOverlap = True
                        End If
                    Next
                    If DoMerge Then ' マージ対象の場合はGetSeparateSettingsのシークレットフォルダー分で上書きしてメイン分を隠蔽
                        Dim logPrefix As String
                        logPrefix = _tSeparateSetting.tSetting(c1).logPrefix
                        _tSeparateSetting.tSetting(c1) = GetSeparateSettings.tSetting(c2).CloneCopy() ' メイン分をSF分で上書き
                        _tSeparateSetting.tSetting(c1).logPrefix = logPrefix
                    Else
                        If IsOverlap Then
                            LstIndexReject.Add(c1)
                        Else
                            If _tSeparateSetting.tSetting(c1).BackupKind = enmBackupKind.SecretFolder Then
                                _tSeparateSetting.tSetting(c1).IsDoAct = False 'シークレットフォルダーがそもそも存在しない場合、チェックを外す
                            End If
                        End If
                    End If
                End If
            Next
            ' シークレットフォルダー待避
            For c1 = posStartPrimeSet2 To GetSeparateSettings.tSetting.Count - 1 ' SF分(GetSeparateSettings)をチェック
                ' Second pass: each new secret-folder entry whose lower-cased path is not yet in
                ' the main list is appended; unlike the first pass, this compare uses no UNC
                ' conversion.
                If GetSeparateSettings.tSetting(c1).BackupKind = enmBackupKind.SecretFolder Then 'シークレットフォルダーのみ
                    DoMerge = False
                    ' The bound is read each time this inner loop starts, so entries appended in
                    ' earlier rounds of this pass count as matches and a path repeated in the new
                    ' list is appended only once.
                    For c2 = posStartPrime To _tSeparateSetting.tSetting.Count - 1 ' メイン分とチェック
                        If GetSeparateSettings.tSetting(c1).BackupObject.ToLower = _tSeparateSetting.tSetting(c2).BackupObject.ToLower Then
                            DoMerge = True : Exit For
                        End If
                    Next
                    ' The entry object itself is appended, not a copy.
                    If Not DoMerge Then _tSeparateSetting.tSetting.Add(GetSeparateSettings.tSetting(c1)) ' マージ対象外の場合追加
                End If
            Next
            ' Indices were recorded in ascending order before the append step, and appending only
            ' adds at the end, so they still point at the same entries. Removing from the highest
            ' down keeps the lower indices valid; for example, rejects {6, 9} remove 9 first, then
            ' 6.
            If LstIndexReject.Count > 0 Then
                For c = LstIndexReject.Count - 1 To 0 Step -1 ' メイン分だけだと処理が複雑なので判っているものは除外
                    _tSeparateSetting.tSetting.RemoveAt(LstIndexReject(c))
                Next
            End If

            _tSeparateSettingR = _tSeparateSetting.CloneCopy
            GetSeparateSettings = _tSeparateSetting.CloneCopy
        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodInfo.GetCurrentMethod.Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' After any error the caller receives Nothing instead of a partial list.
            GetSeparateSettings = Nothing
        End Try
    End Function
#Region "シークレットフォルダーがチェックされているか"
    ''' <summary>
    ''' Looks only among top-level nodes keyed FIX_SFS, because Find is called without searching
    ''' children, and then only at their direct children; returns True at the first checked one.
    ''' When nothing matches, the loops do not run and the result is False.
    ''' </summary>
    Public Function CheckSelectedSF() As Boolean
        Dim f() As TreeNode = TreeViewFolder.Nodes.Find(FIX_SFS, False)
        If f Is Nothing Then Return False
        For Each FolderNodePri As TreeNode In f
            For Each FolderNodeSec As TreeNode In FolderNodePri.Nodes
                If FolderNodeSec.Checked Then Return True
            Next
        Next
        Return False
    End Function
#End Region

#Region "全てのスケジュールが設定されているか"
    ''' <summary>
    ''' True when every automatic, active entry has a schedule mode other than None; an empty list
    ''' also gives True. Any exception gives False, so an error reads as incomplete settings.
    ''' </summary>
    Public Function CheckAllSettings() As Boolean
        Try
            For c As Integer = 0 To _tSeparateSetting.tSetting.Count - 1
                If _tSeparateSetting.tSetting(c).BackupMode = enmBackupMode.Auto Then
                    If _tSeparateSetting.tSetting(c).IsDoAct Then
                        If _tSeparateSetting.tSetting(c).SchduleMode = enmScheduleMode.None Then
                            Return False
                        End If
                    End If
                End If
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region
    ''' <summary>
    ''' In PC modes only the first root and, if present, the second root are read; any further roots
    ''' are ignored. FS modes read every root. A tree with no roots in PC mode makes Nodes.Item(0)
    ''' throw, which ends in the message box.
    ''' </summary>
    Private Sub SetSeparateSettingFromTreeViewFolder(ByRef tSeparateSetting As clsSeparateSettings)
        Try
            ' PC:PC/FS:Folderは必須
            Select Case _eModeAct
                Case enmActMode.PC, enmActMode.PCPro
                    CollectTreeViewFolderNodes(TreeViewFolder.Nodes.Item(0), tSeparateSetting)
                    If TreeViewFolder.Nodes.Count > 1 Then CollectTreeViewFolderNodes(TreeViewFolder.Nodes.Item(1), tSeparateSetting)
                Case enmActMode.FS, enmActMode.FSPro
                    For i = 0 To TreeViewFolder.Nodes.Count - 1
                        CollectTreeViewFolderNodes(TreeViewFolder.Nodes.Item(i), tSeparateSetting)
                    Next
            End Select
        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodInfo.GetCurrentMethod.Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Visits each node before its children, so a parent folder's entry is already in the list when
    ''' its child nodes add reject files to it. Every Tag must be a clsSetting or Nothing; a node
    ''' with no Tag is skipped together with its whole subtree, because Continue For also skips the
    ''' recursion at the bottom.
    ''' </summary>
    Private Sub CollectTreeViewFolderNodes(ByVal nodeStart As TreeNode, ByRef tSeparateSetting As clsSeparateSettings)
        Try
            Dim t As clsSetting = Nothing
            For Each n As TreeNode In nodeStart.Nodes
                t = DirectCast(n.Tag, clsSetting)
                If t Is Nothing Then Continue For
                If t.isParent Then
                    Dim isParentOverlap As Boolean = False
                    Dim isParentOverlapSet2 As Boolean = False
                    Dim parentOverlapIndex As Integer = 0
                    Dim logPrefix As String = ""
                    Dim ObjectKeySet2 As String = ""
                    ' t is the node's own Tag, so the added backslash stays on the node's setting.
                    ' The keys below are taken after this step, so a bare "C:" is compared as
                    ' "c:\".
                    If t.BackupObject.Length = 2 AndAlso t.BackupObject.EndsWith(":") Then t.BackupObject &= "\"
                    ' The node's key takes the UNC form for any network drive and is then
                    ' lower-cased; it is compared only by exact equality, not by prefix.
                    If t.isNetworkDrive Then
                        ObjectKeySet2 = GetUNCFromFullPath(t.BackupObject).ToLower
                    Else
                        ObjectKeySet2 = t.BackupObject.ToLower
                    End If
                    ' An entry already in the list with the same key is replaced in place by a
                    ' copy of the node's setting. This happens even when the node is unchecked,
                    ' and the copy carries the node's own logPrefix.
                    For c2 = 0 To tSeparateSetting.tSetting.Count - 1
                        If If(tSeparateSetting.tSetting(c2).isNetworkDrive AndAlso Not tSeparateSetting.tSetting(c2).BackupObject.StartsWith("\\"), GetUNCFromFullPath(tSeparateSetting.tSetting(c2).BackupObject), tSeparateSetting.tSetting(c2).BackupObject).ToLower = ObjectKeySet2 Then
                            isParentOverlap = True
                            parentOverlapIndex = c2
                            Exit For
                        End If
                    Next
                    ' The SetUpdateInfo snapshot is searched only to reuse the logPrefix of a
                    ' matching saved entry, so a folder added again keeps the prefix it had at
                    ' snapshot time.
                    For c1 = 0 To _tSeparateSettingS.tSetting.Count - 1
                        If If(_tSeparateSettingS.tSetting(c1).isNetworkDrive AndAlso Not _tSeparateSettingS.tSetting(c1).BackupObject.StartsWith("\\"), GetUNCFromFullPath(_tSeparateSettingS.tSetting(c1).BackupObject), _tSeparateSettingS.tSetting(c1).BackupObject).ToLower = ObjectKeySet2 Then
                            isParentOverlapSet2 = True
                            logPrefix = _tSeparateSettingS.tSetting(c1).logPrefix
                            Exit For
                        End If
                    Next
                    If isParentOverlap Then
                        tSeparateSetting.tSetting(parentOverlapIndex) = t.CloneCopy
                    Else
                        ' When nothing matched, only checked parent nodes are added.
                        If t.IsDoAct Then
                            If isParentOverlapSet2 Then
                                t.logPrefix = logPrefix
                            End If
                            tSeparateSetting.AddSetting(t)
                        End If
                    End If
                Else
                    ' A checked child node merges its reject files into every list entry whose
                    ' logPrefix equals its logPrefixParent; with no such entry nothing is merged.
                    If t.IsDoAct Then
                        For c As Integer = 0 To tSeparateSetting.tSetting.Count - 1
                            If tSeparateSetting.tSetting(c).logPrefix = t.logPrefixParent Then
                                AddRangeRejectFiles(t, tSeparateSetting.tSetting(c))
                            End If
                        Next
                    End If
                End If
                If n.Nodes.Count > 0 Then CollectTreeViewFolderNodes(n, tSeparateSetting)
            Next
        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodInfo.GetCurrentMethod.Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Rebases each reject file of tSetSrc onto tSetDst's folder and appends it unless tSetDst
    ''' already lists it, ignoring case. Example: source "C:\Data\Sub" with reject "a.txt" and
    ''' destination "C:\Data" give "C:\Data\Sub\a.txt", then "Sub\a.txt". No value is assigned, so
    ''' the result is False.
    ''' </summary>
    Private Function AddRangeRejectFiles(ByVal tSetSrc As clsSetting, ByVal tSetDst As clsSetting) As Boolean
        Try
            Dim str As String
            Dim isEq As Boolean
            For c As Integer = 0 To tSetSrc.RejectFile.Count - 1
                str = tSetSrc.BackupObject & "\" & tSetSrc.RejectFile(c)
                ' Start 1 and count 1 remove only the first occurrence of the destination folder;
                ' the added backslash keeps the result from starting with "\". If the destination
                ' folder is not in the path, the full path is stored unchanged.
                str = Replace(str, If(tSetDst.BackupObject.EndsWith("\"), tSetDst.BackupObject, tSetDst.BackupObject & "\"), "", 1, 1)
                isEq = False
                For cc As Integer = 0 To tSetDst.RejectFile.Count - 1
                    If str.ToLower = tSetDst.RejectFile(cc).ToLower Then
                        isEq = True : Exit For
                    End If
                Next
                If Not isEq Then
                    ' Additions go into the list that later rounds search, so a name repeated in
                    ' the source list is added once.
                    tSetDst.RejectFile.Add(str)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodInfo.GetCurrentMethod.Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' 更新用準備
    ''' </summary>
    Public Sub SetUpdateInfo()
        Try
            ' These snapshots are what GetChanged compares against and what
            ' CollectTreeViewFolderNodes reads log prefixes from.
            _tMainSettingS = _tMainSetting.CloneCopy
            _tSeparateSettingS = _tSeparateSetting.CloneCopy
            _tSeparateFileS = _tSeparateFile.CloneCopy
        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodInfo.GetCurrentMethod.Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' 設定が変更されたかをチェックする
    ''' </summary>
    Public ReadOnly Property GetChanged() As Boolean
        Get
            ' Reports a change as soon as any of the three differs from its snapshot; the
            ' separate-file compare takes no second argument.
            If Not _tMainSetting.Compare(_tMainSettingS, False) Then Return True
            If Not _tSeparateSetting.Compare(_tSeparateSettingS, False) Then Return True
            If Not _tSeparateFile.Compare(_tSeparateFileS) Then Return True
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds treeViewTmp from scratch. Root 0 holds five fixed library folders bound to entries
    ''' 0 to 4 of tSeparateSetting, root 1 holds mail programs, and root 2 holds browsers from
    ''' MailerBrowser. In PCPro mode only, root 3 holds the secret-folder node. When
    ''' tSeparateSetting is not Nothing it must have at least five entries. Returns False after an
    ''' error.
    ''' </summary>
    Private Function DispTreeNodeForCategory(ByVal treeViewTmp As TreeView, ByVal tSeparateSetting As clsSeparateSettings) As Boolean
        Try
            Dim strMailerBrowser() As String = Nothing
            Dim IconTmp As Icon = Nothing

            With treeViewTmp
                ' Clearing first makes the fixed indexes .Nodes(1), .Nodes(2) and .Nodes(3) refer
                ' to the roots added here.
                .Nodes.Clear()
                .Nodes.Add("ライブラリ", "ライブラリ")
                .Nodes(0).ForeColor = Color.Black
                .Nodes(0).ImageIndex = 0
                .Nodes(0).SelectedImageIndex = 0
                .Nodes(0).Nodes.Add(enmBackupKind.Desktop.ToString, BackupKind(0))
                .Nodes(0).Nodes(.Nodes(0).Nodes.Count - 1).ImageIndex = 1
                .Nodes(0).Nodes(.Nodes(0).Nodes.Count - 1).SelectedImageIndex = 1
                If tSeparateSetting IsNot Nothing Then
                    ' The Tag is the entry's path string, not the clsSetting itself.
                    .Nodes(0).Nodes(.Nodes(0).Nodes.Count - 1).Tag = tSeparateSetting.tSetting(0).BackupObject
                    .Nodes(0).Nodes(.Nodes(0).Nodes.Count - 1).ForeColor = GetNodeTextForeColor(tSeparateSetting.tSetting(0))
                    If tSeparateSetting.tSetting(0).IsDoAct Then .Nodes(0).Nodes(.Nodes(0).Nodes.Count - 1).Checked = True
                End If
                .Nodes(0).Nodes.Add(enmBackupKind.Document.ToString, BackupKind(1))
                .Nodes(0).Nodes(.Nodes(0).Nodes.Count - 1).ImageIndex = 2
                .Nodes(0).Nodes(.Nodes(0).Nodes.Count - 1).SelectedImageIndex = 2
                If tSeparateSetting IsNot Nothing Then
                    .Nodes(0).Nodes(.Nodes(0).Nodes.Count - 1).Tag = tSeparateSetting.tSetting(1).BackupObject
                    .Nodes(0).Nodes(.Nodes(0).Nodes.Count - 1).ForeColor = GetNodeTextForeColor(tSeparateSetting.tSetting(1))
                    If tSeparateSetting.tSetting(1).IsDoAct Then .Nodes(0).Nodes(.Nodes(0).Nodes.Count - 1).Checked = True
                End If
                .Nodes(0).Nodes.Add(enmBackupKind.MyMusic.ToString, BackupKind(2))
                .Nodes(0).Nodes(.Nodes(0).Nodes.Count - 1).ImageIndex = 3
                .Nodes(0).Nodes(.Nodes(0).Nodes.Count - 1).SelectedImageIndex = 3
                If tSeparateSetting IsNot Nothing Then
                    .Nodes(0).Nodes(.Nodes(0).Nodes.Count - 1).Tag = tSeparateSetting.tSetting(2).BackupObject
                    .Nodes(0).Nodes(.Nodes(0).Nodes.Count - 1).ForeColor = GetNodeTextForeColor(tSeparateSetting.tSetting(2))
                    If tSeparateSetting.tSetting(2).IsDoAct Then .Nodes(0).Nodes(.Nodes(0).Nodes.Count - 1).Checked = True
                End If
                .Nodes(0).Nodes.Add(enmBackupKind.Pictures.ToString, BackupKind(3))
                .Nodes(0).Nodes(.Nodes(0).Nodes.Count - 1).ImageIndex = 4
                .Nodes(0).Nodes(.Nodes(0).Nodes.Count - 1).SelectedImageIndex = 4
                If tSeparateSetting IsNot Nothing Then
                    .Nodes(0).Nodes(.Nodes(0).Nodes.Count - 1).Tag = tSeparateSetting.tSetting(3).BackupObject
                    .Nodes(0).Nodes(.Nodes(0).Nodes.Count - 1).ForeColor = GetNodeTextForeColor(tSeparateSetting.tSetting(3))
                    If tSeparateSetting.tSetting(3).IsDoAct Then .Nodes(0).Nodes(.Nodes(0).Nodes.Count - 1).Checked = True
                End If
                .Nodes(0).Nodes.Add(enmBackupKind.Video.ToString, BackupKind(4))
                .Nodes(0).Nodes(.Nodes(0).Nodes.Count - 1).ImageIndex = 5
                .Nodes(0).Nodes(.Nodes(0).Nodes.Count - 1).SelectedImageIndex = 5
                If tSeparateSetting IsNot Nothing Then
                    .Nodes(0).Nodes(.Nodes(0).Nodes.Count - 1).Tag = tSeparateSetting.tSetting(4).BackupObject
                    .Nodes(0).Nodes(.Nodes(0).Nodes.Count - 1).ForeColor = GetNodeTextForeColor(tSeparateSetting.tSetting(4))
                    If tSeparateSetting.tSetting(4).IsDoAct Then .Nodes(0).Nodes(.Nodes(0).Nodes.Count - 1).Checked = True
                End If

                .Nodes.Add("メール", "メール")
                .Nodes(1).ForeColor = Color.Black
                .Nodes(1).ImageIndex = 6
                .Nodes(1).SelectedImageIndex = 6
                ' Each item is split on "::" and needs at least four fields: [0] node key and
                ' search keyword, [1] display text, [2] name passed to ExistsRegKey, [3] "0" for
                ' mail or "1" for browser. A shorter item throws and ends the whole rebuild in the
                ' catch.
                For cnt = 0 To MailerBrowser.Length - 1
                    strMailerBrowser = Split(MailerBrowser(cnt), "::")
                    If strMailerBrowser(3) = "0" Then 'Mail
                        If ExistsRegKey(strMailerBrowser(2), IconTmp) Then
                            ' The icon found by ExistsRegKey is appended, so the new node's image
                            ' index is the list's last index; each rebuild appends more icons.
                            ImageListForCategory.Images.Add("", IconTmp)
                            .Nodes(1).Nodes.Add(strMailerBrowser(0), strMailerBrowser(1))
                            .Nodes(1).Nodes(.Nodes(1).Nodes.Count - 1).ImageIndex = ImageListForCategory.Images.Count - 1
                            .Nodes(1).Nodes(.Nodes(1).Nodes.Count - 1).SelectedImageIndex = ImageListForCategory.Images.Count - 1
                            Dim sI As Integer = -1
                            Dim setFind As clsSetting = Nothing
                            ' Color and check come from the setting found by keyword; with no
                            ' setting found, the node stays unchecked with its default color.
                            setFind = SearchSettingByKeyword(strMailerBrowser(0), sI, "")
                            If setFind IsNot Nothing Then
                                .Nodes(1).Nodes(.Nodes(1).Nodes.Count - 1).ForeColor = GetNodeTextForeColor(setFind)
                                If setFind.IsDoAct Then
                                    .Nodes(1).Nodes(.Nodes(1).Nodes.Count - 1).Checked = True
                                End If
                            End If
                        End If
                    End If
                Next

                .Nodes.Add("インターネット", "インターネット")
                .Nodes(2).ForeColor = Color.Black
                .Nodes(2).ImageIndex = 7
                .Nodes(2).SelectedImageIndex = 7
                For cnt = 0 To MailerBrowser.Length - 1
                    strMailerBrowser = Split(MailerBrowser(cnt), "::")
                    ' Same steps as the mail loop, for items whose fourth field is "1".
                    If strMailerBrowser(3) = "1" Then 'Browser
                        If ExistsRegKey(strMailerBrowser(2), IconTmp) Then
                            ImageListForCategory.Images.Add("", IconTmp)
                            .Nodes(2).Nodes.Add(strMailerBrowser(0), strMailerBrowser(1))
                            .Nodes(2).Nodes(.Nodes(2).Nodes.Count - 1).ImageIndex = ImageListForCategory.Images.Count - 1
                            .Nodes(2).Nodes(.Nodes(2).Nodes.Count - 1).SelectedImageIndex = ImageListForCategory.Images.Count - 1
                            Dim sI As Integer = -1
                            Dim setFind As clsSetting = Nothing
                            setFind = SearchSettingByKeyword(strMailerBrowser(0), sI, "")
                            If setFind IsNot Nothing Then
                                .Nodes(2).Nodes(.Nodes(2).Nodes.Count - 1).ForeColor = GetNodeTextForeColor(setFind)
                                If setFind.IsDoAct Then
                                    .Nodes(2).Nodes(.Nodes(2).Nodes.Count - 1).Checked = True
                                End If
                            End If
                        End If
                    End If
                Next
                ' The "その他" root exists only in PCPro mode and only when ExistsRegKey finds
                ' "SecretFolder.exe"; otherwise the tree has three roots.
                If _eModeAct = enmActMode.PCPro Then
                    If ExistsRegKey("SecretFolder.exe", IconTmp) Then 'シークレットフォルダー　鍵付きフォルダー存在Check
                        .Nodes.Add("その他", "その他")
                        .Nodes(3).ForeColor = Color.Black
                        .Nodes(3).ImageIndex = 7
                        .Nodes(3).SelectedImageIndex = 7
                        ImageListForCategory.Images.Add("", IconTmp)
                        .Nodes(3).Nodes.Add("SF", "シークレットフォルダー")
                        .Nodes(3).Nodes(.Nodes(3).Nodes.Count - 1).ImageIndex = ImageListForCategory.Images.Count - 1
                        .Nodes(3).Nodes(.Nodes(3).Nodes.Count - 1).SelectedImageIndex = ImageListForCategory.Images.Count - 1
                        Dim sI As Integer = -1
                        Dim setFind As clsSetting = Nothing
                        setFind = SearchSettingByKeyword("SF", sI, "")
                        If setFind IsNot Nothing Then
                            .Nodes(3).Nodes(.Nodes(3).Nodes.Count - 1).ForeColor = GetNodeTextForeColor(setFind)
                            If setFind.IsDoAct Then
                                .Nodes(3).Nodes(.Nodes(3).Nodes.Count - 1).Checked = True
                            End If
                        End If
                    End If
                End If
            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodInfo.GetCurrentMethod.Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

End Class

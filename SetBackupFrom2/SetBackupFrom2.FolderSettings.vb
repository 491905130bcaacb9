' Builds and edits a folder tree in which each node's Tag holds a clsSetting describing how that
' folder is backed up. When a node is expanded, SearchFolderUnderNode lists its subfolders. Each
' child gets either the stored setting found for its path or a clone of the parent's setting
' retargeted to that folder. ChangeSettingForFolder reacts to the setting controls in three steps:
' it enables or disables controls, writes the changed value into the selected node's setting, and
' then detaches the node from its nearest isParent ancestor. The detaching adds the node's
' relative path to that ancestor's RejectFolder list and pushes clones down the subtree through
' SetUnderNode. RejectFolder entries are lower-cased paths relative to the owning setting's
' BackupObject, and both the tree expansion and AddRejectFolder/DelRejectFolder rely on that form.
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms.TreeView
Imports System.Runtime.InteropServices

Imports CommonVB

Imports ReadWriteXML.ReadWriteConfigXML

Partial Public Class SetBackupFrom2
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Fills e.Node with one child per listed subfolder of the path held in e.Node.Name. Each child
    ''' is tagged with its stored setting or with a clone of tSetCurrent pointed at that folder.
    ''' isAct only sets IsDoAct on such clones. Every child also gets a placeholder child so that it
    ''' shows an expand marker.
    ''' </summary>
    Private Sub SearchFolderUnderNode(ByVal e As System.Windows.Forms.TreeViewEventArgs, _
                        ByVal tSetCurrent As clsSetting, _
                        Optional ByVal isAct As Boolean = True)
        'ノードに配下のフォルダノードを作成

        '親ノードのフォルダは別のノードを作らない :要注意
        If e.Node.Parent IsNot Nothing AndAlso e.Node.Parent.Text = FIX_SFS Then Exit Sub

        ' Clearing removes the placeholder and any earlier children, so filling the same node
        ' again rebuilds the list instead of appending duplicates.
        e.Node.Nodes.Clear() '一度クリア

        Dim pathUnder As String = e.Node.Name
        ' A bare drive such as "C:" becomes "C:\" so that DirectoryInfo lists the drive root
        ' rather than that drive's current directory.
        If pathUnder.EndsWith(":") Then pathUnder &= "\"
        Dim diParent As New DirectoryInfo(pathUnder)
        Dim tSetFind As clsSetting = Nothing    '検索して抜き取った設定
        Dim subRejectPath As String = ""        'ノードの上位パスを除いた文字列

        Try
            For Each diChild As DirectoryInfo In diParent.GetDirectories
                If (diChild.Attributes And IO.FileAttributes.System) = FileAttributes.System Then Continue For 'システムフォルダはスキップ
                If (diChild.Attributes And IO.FileAttributes.Directory) <> FileAttributes.Directory Then Continue For 'ディレクトリ以外はスキップ
                ' This matches only when _pathRI is held in lower case, since only the folder side
                ' is lowercased here.
                If diChild.FullName.ToLower = _pathRI Then Continue For 'バックアップ先指定フォルダはスキップ

                '---------2012.12.17↓--------被リダイレクトを表示しない(パスにシークレットフォルダーServerが含まれているかの確認をもって判断)
                If e.Node.Level = 1 Then
                    ' Only at tree level 1: a folder whose share name is found and which
                    ' CheckSecretFolderPath reports is left out of the tree.
                    Dim share As String = CommonFunc.GetShareNameFromPath(diChild.FullName)
                    If share <> "" Then
                        If CommonFunc.CheckSecretFolderPath(diChild.FullName, share) Then Continue For
                    End If
                End If
                '---------2012.12.17↑--------

                e.Node.Nodes.Add(diChild.FullName, diChild.Name) '子フォルダー名をノードに追加 キーに親パス＋フォルダ名を指定する
                ' Image 5 and dark gray are provisional; the color is recomputed from the resolved
                ' setting further down.
                e.Node.Nodes(e.Node.Nodes.Count - 1).ImageIndex = 5
                e.Node.Nodes(e.Node.Nodes.Count - 1).SelectedImageIndex = 5
                e.Node.Nodes(e.Node.Nodes.Count - 1).ForeColor = Color.DarkGray    '自身のみの設定
                ' The placeholder makes the node expandable; it is removed by the clear at the top
                ' of this method when this child is filled in turn.
                e.Node.Nodes(e.Node.Nodes.Count - 1).Nodes.Add("<<dummy>>", "<<dummy>>")

                '自分の設定があるかどうかのサーチ
                Dim intFind As Integer = -1 '差し込む位置のポインタ
                ' A stored setting for the exact folder path takes precedence over inheriting from
                ' the parent.
                tSetFind = SearchSettingByPath(diChild.FullName, intFind)
                If tSetFind Is Nothing Then
                    'bugfix 1.5.0 親のクローンの場合、親が除外だと見つかってクローンだけど中身が違ったりしていた(除外の取り消し時のため)
                    tSetFind = tSetCurrent.CloneCopy          '親のクローン作ってそれを見つかったことにする
                    tSetFind.BackupObject = diChild.FullName  'バックアップ対象の上書き
                    If diChild.FullName.StartsWith("\\") Then  '2012.11.13 add
                        ' UNC paths count as network drives unless CheckOwnSharedPath recognizes
                        ' them; non-UNC paths never do.
                        tSetFind.isNetworkDrive = Not CommonFunc.CheckOwnSharedPath(diChild.FullName)
                    Else
                        tSetFind.isNetworkDrive = False
                    End If
                    tSetFind.isParent = False                 '親フラグは外す

                    'fix 1.5.0 log prefixを親と同じにしてしまうと複数つけてしまう
                    tSetFind.logPrefix = ""
                    ' The child's own prefix stays empty, and the parent's prefix is carried in
                    ' logPrefixParent instead.
                    tSetFind.logPrefixParent = tSetCurrent.logPrefix

                    ' Exclusion entries are relative to the owning BackupObject, so the clone
                    ' starts with empty lists rather than reading the parent's entries against the
                    ' child's path.
                    tSetFind.RejectFile.Clear()               '不要なので削除
                    tSetFind.RejectFolder.Clear()             '不要なので削除
                    tSetFind.IsDoAct = isAct ' 2012.08.25 add
                Else
                    ' A stored setting counts as its own parent; GetParentSetting stops its upward
                    ' walk at nodes like this one.
                    tSetFind.isParent = True                  '親フラグをたてる、存在する設定なのでこうなる
                    tSetFind.logPrefixParent = ""             '2012.02.15 チェックをはずすとプレフィックスがずれる
                End If

                '親が除外なので、ここも除外とする
                For i As Integer = 0 To tSetCurrent.RejectFolder.Count - 1
                    ' The child path has the parent's BackupObject (through AddFolderSlash)
                    ' removed and is compared case-insensitively with each parent entry. For
                    ' example, if AddFolderSlash yields c:\data\, the child c:\data\tmp reduces to
                    ' tmp and matches an entry "Tmp". This test also runs for stored settings, so
                    ' a parent exclusion overrides a child's own setting.
                    If tSetCurrent.RejectFolder(i).ToLower = tSetFind.BackupObject.ToLower.Replace(AddFolderSlash(tSetCurrent.BackupObject).ToLower, "") Then
                        tSetFind.IsDoAct = False                        '実行しない
                        tSetFind.BackupMode = enmBackupMode.bk_reject   '除外
                    End If
                Next
                ' A clone is stored so that later edits to the node's tag do not reach tSetFind or
                ' whatever SearchSettingByPath returned.
                e.Node.Nodes(e.Node.Nodes.Count - 1).Tag = tSetFind.CloneCopy '子ノードのタグを新たに作成されたclsSettingにする
                e.Node.Nodes(e.Node.Nodes.Count - 1).ForeColor = GetNodeTextForeColor(tSetFind)      '文字を灰色に(実行しない時は黒くする)
                ' The check box mirrors IsDoAct, so excluded children appear unchecked.
                If tSetFind.IsDoAct Then
                    e.Node.Nodes(e.Node.Nodes.Count - 1).Checked = True
                Else
                    e.Node.Nodes(e.Node.Nodes.Count - 1).Checked = False
                End If
            Next

        Catch exUaccess As UnauthorizedAccessException
        Catch ex As Exception
            ' An unreadable folder (UnauthorizedAccessException) ends the listing silently, and
            ' children added so far remain. Any other error is shown with the class and method
            ' name, and the added children also remain.
            MessageBox.Show(Me, MethodInfo.GetCurrentMethod.ReflectedType.Name & ":" & MethodInfo.GetCurrentMethod.Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Appends each file exclusion of tSetSrc to tSetDst with its first path segment removed. For
    ''' example, "docs\a.txt" becomes "a.txt" and "docs\sub\a.txt" becomes "sub\a.txt". Entries
    ''' without a backslash are skipped, and there is no duplicate check against tSetDst.
    ''' </summary>
    Private Sub SetRejectFile(ByVal tSetSrc As clsSetting, _
                    ByRef tSetDst As clsSetting)
        '2012.08.25 add
        'tSetCurrentのファイル除外をtSetDstにコピー
        'ファイル除外は\を持つことが可能。上位階層は除く。同じ階層の場合の情報のみやりとり
        '最終階層を返す

        'コピー元
        Dim target As String
        Try
            If tSetSrc Is Nothing Then Exit Sub
            If tSetSrc.RejectFile.Count = 0 Then Exit Sub

            For i As Integer = 0 To tSetSrc.RejectFile.Count - 1
                target = tSetSrc.RejectFile(i)
                Dim aryDirs() As String = Split(target, "\")
                ' Fewer than two parts means the entry has no backslash, so there is no leading
                ' segment to drop.
                If aryDirs Is Nothing OrElse aryDirs.Length < 2 Then Continue For
                target = ""
                ' Starting at index 1 drops the first segment; each kept part gets a trailing
                ' backslash, and the last one is cut off after the loop.
                For j As Integer = 1 To aryDirs.Length - 1
                    target &= aryDirs(j) & "\"
                Next
                target = target.Substring(0, target.Length - 1) '最後の\を取る
                ' If tSetDst is Nothing, this throws and the Catch below reports it.
                tSetDst.RejectFile.Add(target)
            Next

        Catch ex As Exception
            MessageBox.Show(Me, MethodInfo.GetCurrentMethod.ReflectedType.Name & ":" & MethodInfo.GetCurrentMethod.Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Walks up from the node's parent and returns CloneCopy of the first ancestor setting marked
    ''' isParent, with nodeParent set to that ancestor. The node's own tag is never checked. Returns
    ''' Nothing at level 0, on a detached node, on an ancestor without a tag, or on an excluded
    ''' ancestor. In the last case pathCombine becomes that ancestor's BackupObject and isReject is
    ''' set. Otherwise pathCombine is the node's path below the returned ancestor, joined from the
    ''' node texts ("a\b"). isReject is only ever set to True, so the caller must start it at False.
    ''' </summary>
    Private Function GetParentSetting(ByVal node As TreeNode, _
                                        ByRef nodeParent As TreeNode, _
                                        Optional ByRef pathCombine As String = "", _
                                        Optional ByRef isReject As Boolean = False) As clsSetting
        '親の設定を取得
        nodeParent = Nothing
        pathCombine = node.Text             'ノードのパスから検索パスを作る
        While (node.Level > 0)
            If node.Parent Is Nothing Then Exit While                           ' 2010.12.16ターゲットだけのノードのときにおかしくならないように！！！

            Dim tSet As clsSetting = CType(node.Parent.Tag, clsSetting)         'clsSetting
            If tSet Is Nothing Then Return Nothing
            ' The exclusion test comes before the isParent test, so an excluded ancestor ends the
            ' search even when it is also marked isParent.
            If tSet.BackupMode = CommonFunc.enmBackupMode.bk_reject Then
                pathCombine = tSet.BackupObject
                isReject = True                             '除外パス
                Return Nothing
            End If
            If tSet.isParent Then
                nodeParent = node.Parent                    '2012.02.15
                Return tSet.CloneCopy
            Else
                ' Non-parent ancestors are prefixed one at a time. Walking up from node c through
                ' b to an isParent node a gives "b\c".
                pathCombine = node.Parent.Text & "\" & pathCombine
            End If
            node = node.Parent
        End While
        Return Nothing
    End Function

    ''' <summary>
    ''' Writes the main fields of tSet to the eight debug labels, with exclusions as
    ''' comma-terminated lists. The color line needs a node to be selected in TreeViewFolder.
    ''' </summary>
    Private Sub DispSettingForDebug(ByVal tSet As clsSetting)
        If tSet Is Nothing Then Exit Sub

        'DEBUG 
        lblDebug1.Text = ""
        lblDebug2.Text = ""
        lblDebug3.Text = ""
        lblDebug4.Text = ""
        lblDebug5.Text = ""
        lblDebug6.Text = ""
        lblDebug7.Text = ""
        lblDebug8.Text = ""

        lblDebug1.Text = "isParent:" & tSet.isParent.ToString & ":" & tSet.IsDoAct.ToString
        lblDebug2.Text = "backupObject:" & tSet.BackupObject & ":" & tSet.myShare.ToString
        lblDebug3.Text = "backupKind:" & tSet.BackupKind.ToString
        lblDebug4.Text = "backupMode:" & tSet.BackupMode.ToString

        For Each item As String In tSet.RejectFolder
            lblDebug5.Text &= item & ","
        Next

        For Each item As String In tSet.RejectFile
            lblDebug6.Text &= item & ","
        Next
        '---------------続き
        lblDebug7.Text = TreeViewFolder.SelectedNode.ForeColor.ToString
        lblDebug8.Text = tSet.logPrefix & ":" & tSet.logPrefixParent
    End Sub
    ''' <summary>
    ''' This handler is shared by the setting controls, and sender picks the branch. It works in
    ''' three stages. First it sets which controls are enabled. Next it copies the changed control's
    ''' value into the selected node's clsSetting. Finally it detaches that node from its nearest
    ''' isParent ancestor and pushes the result down its subtree.
    ''' </summary>
    Private Sub ChangeSettingForFolder(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'フォルダの設定が変わった

        Try
            ' Select Case True runs the first Case whose condition is True, which here is the one
            ' naming the sender.
            Select Case True    'sender側で判定
                Case sender Is Me.cmbBackupMethod
                    '--------------------バックアップ方式------------------
                    grpBoxShell.Enabled = False '2012.10.02 add
                    ' The Case labels must match the combo items' text exactly. Any other text
                    ' changes no controls here and leaves BackupMode unchanged below.
                    Select Case cmbBackupMethod.Text

                        Case "バックアップしない"
                            numUpDownInterval.Enabled = False
                            lblInterval.Enabled = False
                            btnSchedule.Enabled = False
                            lblSchdule.Enabled = False
                            If _eModeAct = enmActMode.PCPro Or _eModeAct = enmActMode.FSPro Then
                                chbVSS.Enabled = False
                                chbVSS.Visible = False
                            End If
                            chbCompress.Enabled = False
                            chbEncryption.Enabled = False
                            grpBoxSaveDel.Enabled = False
                            ' The node's check box follows the method: it is unchecked only for no
                            ' backup and checked for every other method.
                            TreeViewFolder.SelectedNode.Checked = False

                        Case "リアルタイム" 'Realtime
                            'note
                            'シークレットのリアルタイムなのだが、暗号化を行っても中身の変更がリアル
                            'タイムに行われてしまうので、ほとんど意味がない。フォルダの保存世代数を3とかにしておくと
                            'ファイル削除などで一部データはリアルタイムに変わっており、それは他のユーザーがみえてしまう
                            'ことになってしまう。ファイル更新削除はリアルタイムにのっとる。世代更新のみスケジュールで
                            'やるみたいに使わないと意味がないのか

                            btnSchedule.Enabled = False
                            lblSchdule.Enabled = False
                            numUpDownInterval.Enabled = False
                            lblInterval.Enabled = False
                            If _eModeAct = enmActMode.PCPro Or _eModeAct = enmActMode.FSPro Then
                                chbVSS.Enabled = False
                                chbVSS.Visible = False
                            End If
                            If _eModeAct = enmActMode.FS Or _eModeAct = enmActMode.FSPro Then '2011.08.26 cloud
                                ' For cloud targets, compression and encryption are forced on and
                                ' locked, and the password button is disabled.
                                If _isCloud Then
                                    chbCompress.Enabled = False
                                    chbCompress.Checked = True
                                    chbEncryption.Enabled = False
                                    chbEncryption.Checked = True
                                    btnPassword.Enabled = False
                                Else
                                    chbCompress.Enabled = True  'デフォルトでオンだがクラウドでないときはユーザーが選択可能
                                    chbEncryption.Enabled = True
                                End If
                            End If
                            grpBoxSaveDel.Enabled = True
                            TreeViewFolder.SelectedNode.Checked = True

                        Case "スケジュール" 'Schedule or Sync or SyncSgen
                            '-----------2011.08.18 dry run------------
                            numUpDownInterval.Enabled = False
                            lblInterval.Enabled = False
                            btnSchedule.Enabled = True
                            lblSchdule.Enabled = True
                            If _eModeAct = enmActMode.PCPro Or _eModeAct = enmActMode.FSPro Then
                                chbVSS.Enabled = True
                                chbVSS.Visible = True
                            End If
                            If _eModeAct = enmActMode.FS Or _eModeAct = enmActMode.FSPro Then  'シークレットのみ
                                If _isCloud Then
                                    chbCompress.Enabled = False
                                    chbCompress.Checked = True
                                    chbEncryption.Enabled = False
                                    chbEncryption.Checked = True
                                    btnPassword.Enabled = False
                                Else
                                    chbCompress.Enabled = True  'デフォルトでオンだがクラウドでないときはユーザーが選択可能
                                    chbEncryption.Enabled = True
                                End If
                            End If
                            grpBoxSaveDel.Enabled = True
                            TreeViewFolder.SelectedNode.Checked = True
                            grpBoxShell.Enabled = True '2012.10.02 add

                        Case "インターバル" 'Interval(x hour)
                            numUpDownInterval.Enabled = True
                            lblInterval.Enabled = True
                            btnSchedule.Enabled = False
                            lblSchdule.Enabled = False
                            If _eModeAct = enmActMode.PCPro Or _eModeAct = enmActMode.FSPro Then
                                chbVSS.Enabled = True
                                chbVSS.Visible = True
                            End If
                            If _eModeAct = enmActMode.FS Or _eModeAct = enmActMode.FSPro Then
                                ' Interval and shutdown re-enable compression and encryption
                                ' without the cloud test used for realtime and schedule.
                                chbCompress.Enabled = True
                                chbEncryption.Enabled = True
                            End If
                            grpBoxSaveDel.Enabled = True
                            TreeViewFolder.SelectedNode.Checked = True

                        Case "シャットダウン" 'Shutdown
                            numUpDownInterval.Enabled = False
                            lblInterval.Enabled = False
                            btnSchedule.Enabled = False
                            lblSchdule.Enabled = False
                            If _eModeAct = enmActMode.PCPro Or _eModeAct = enmActMode.FSPro Then
                                chbVSS.Enabled = False
                                chbVSS.Visible = False
                            End If
                            If _eModeAct = enmActMode.FS Or _eModeAct = enmActMode.FSPro Then
                                chbCompress.Enabled = True
                                chbEncryption.Enabled = True
                            End If
                            grpBoxSaveDel.Enabled = True
                            TreeViewFolder.SelectedNode.Checked = True

                    End Select

                    'シークレットのときは暗号化は常にオンしたらだめ
                    If Not Me.TreeViewFolder.SelectedNode Is Nothing _
                    AndAlso Not Me.TreeViewFolder.SelectedNode.Parent Is Nothing _
                    AndAlso Me.TreeViewFolder.SelectedNode.Parent.Text = FIX_SFS Then
                        ' This block runs after the per-method settings, so for nodes under
                        ' FIX_SFS it overrides them. Encryption is forced on, VSS is cleared and
                        ' hidden, and PanelBase is hidden.
                        chbEncryption.Checked = True
                        chbEncryption.Enabled = False
                        chbVSS.Checked = False      'add 1.4.9
                        chbVSS.Visible = False      'add 1.4.9
                        chbVSS.Enabled = False       'add 1.4.9
                        PanelBase.Enabled = False
                        PanelBase.Visible = False   '2012.03.10 再追加 

                        '2012.03.01
                        If cmbBackupMethod.Text = "バックアップしない" Then
                            ' Password entry is offered only when the method actually backs up.
                            btnPassword.Enabled = False
                        Else
                            btnPassword.Enabled = True
                        End If
                    End If

                Case sender Is Me.cmbGeneration
                    'note世代リストがデフォルト最小値を超えたときに数値指定をできるようにする。
                    If cmbGeneration.SelectedIndex = 0 Then
                        ' Index 0 disables the fixed count and any other index enables it. Its
                        ' value is read when the generation setting is stored below.
                        numUpDwGeneration.Enabled = False
                        lblFixGen.Enabled = False
                    Else
                        numUpDwGeneration.Enabled = True
                        lblFixGen.Enabled = True
                    End If
            End Select

            'ここの項目は設定でないときにエラーになることあり おかしくないか 2010.12.16
            If Me.TreeViewFolder.SelectedNode.Tag Is Nothing Then Exit Sub

            ' d is the tag object itself, not a copy, so the assignments below change the node's
            ' setting directly until the clone stored at the end replaces it.
            Dim d As clsSetting = CType(Me.TreeViewFolder.SelectedNode.Tag, clsSetting)
            If d Is Nothing Then Exit Sub
            Dim dd As TreeNode = Nothing            '2012.02.15
            Dim pathCombine As String = ""          '2012.02.15
            Dim isReject As Boolean                 '2012.02.15
            Dim tSetParent As clsSetting
            ' This first lookup only decides VSS visibility. It runs after the per-method block,
            ' so a network source hides VSS even when the chosen method has just shown it.
            tSetParent = GetParentSetting(Me.TreeViewFolder.SelectedNode, dd, pathCombine, isReject)
            If tSetParent Is Nothing Then
                '※暫定で対応 バックアップ方式の判定が中でないのでおかしな動作をしてしまう
                If Not CheckOwnSharedPath(d.BackupObject) AndAlso (d.isNetworkDrive Or d.BackupObject.StartsWith("\\")) Then 'bugfix 1.5.0 
                    chbVSS.Enabled = False
                    chbVSS.Visible = False
                End If
            Else
                '配下OK
                If Not CheckOwnSharedPath(tSetParent.BackupObject) AndAlso (tSetParent.isNetworkDrive Or tSetParent.BackupObject.StartsWith("\\")) Then '1.5.0 
                    chbVSS.Enabled = False
                    chbVSS.Visible = False
                End If
            End If

            Select Case True    'sender側で判定
                Case sender Is Me.cmbBackupMethod
                    ' The combo text maps to enum values whose names differ from the labels.
                    ' Realtime is stored as FULL, schedule as DIFFERENTIAL, interval as
                    ' INCREMENTAL and shutdown as MIRROR. No backup is stored as NONE with IsDoAct
                    ' False.
                    Select Case cmbBackupMethod.Text
                        Case "バックアップしない"
                            d.BackupMode = enmBackupMode.NONE            'dontbackup = 
                            d.IsDoAct = False

                        Case "リアルタイム" 'Realtime
                            d.BackupMode = enmBackupMode.FULL            'realTime = 0
                            d.IsDoAct = True

                        Case "スケジュール" 'Schedule
                            d.BackupMode = enmBackupMode.DIFFERENTIAL    'schedule = 1
                            d.IsDoAct = True

                        Case "インターバル" 'Interval
                            d.BackupMode = enmBackupMode.INCREMENTAL     'Interval(x hour)
                            d.IsDoAct = True

                        Case "シャットダウン" 'Shutdown
                            d.BackupMode = enmBackupMode.MIRROR          'ShutDown
                            d.IsDoAct = True

                    End Select

                Case sender Is Me.chbCompress             '圧縮
                    d.IsCompress = chbCompress.Checked
                Case sender Is Me.chbEncryption           '暗号化
                    d.IsEncryption = chbEncryption.Checked
                    'パスフレーズはクリアしておく？暗号化を再度するときにないとまずい
                    If chbEncryption.Checked = False Then d.PassPhrase = DoEncryptPassphrase("")
                Case sender Is Me.chbVSS                  'ファイルロック回避
                    d.IsVSS = chbVSS.Checked
                Case sender Is Me.cmbGeneration           '世代管理方式
                    ' Index 0 stores 0 generations and index 1 takes the count from
                    ' numUpDwGeneration. Any other index leaves SaveGeneration unchanged.
                    Select Case cmbGeneration.SelectedIndex
                        Case 0
                            d.SaveGeneration = 0
                        Case 1
                            'note世代リストがデフォルト最小値を超えたときに数値指定をできるようにする。
                            '数値を読み込みを行う
                            d.SaveGeneration = Convert.ToInt32(numUpDwGeneration.Value)
                    End Select
                Case sender Is Me.cmbDelMethod            '削除方式
                    ' The list index is stored as DeleteMode unchanged, so the item order must
                    ' match the mode values. -1 (no selection) is ignored.
                    If cmbDelMethod.SelectedIndex >= 0 Then d.DeleteMode = cmbDelMethod.SelectedIndex
                Case sender Is Me.numUpDwGeneration       '世代数(固定)
                    'note世代リストがデフォルト最小値を超えたときに数値指定をできるようにする。
                    'note キーボードで数値入力は効いた 数値をドロップダウンの選択に対応して表示すれば問題ないとの予想
                    '数値を読み込みを行う
                    d.SaveGeneration = Convert.ToInt32(numUpDwGeneration.Value) 'ExecTypeMode.fixedGeneration
                Case sender Is Me.numUpDownInterval       'インターバル秒数
                    d.BackupInterval = Convert.ToInt32(numUpDownInterval.Value)
                Case sender Is Me.chbLeaveGen             '世代を残す
                    ' Checked means keep generations and is stored inverted: IgnoreSyncGenDelete
                    ' becomes 0, and unchecked stores 1.
                    If chbLeaveGen.Checked Then
                        d.IgnoreSyncGenDelete = 0
                    Else
                        d.IgnoreSyncGenDelete = 1
                    End If
            End Select

            '----------除外処理が入った
            'clsSettingの親あり場合はタグにセットする、リセットあり

            Dim nodeParent As TreeNode = Nothing    '2012.02.15
            Dim pathComb As String = ""             '2012.02.15
            tSetParent = GetParentSetting(Me.TreeViewFolder.SelectedNode, nodeParent, pathComb)
            'チェックされているときであって、かつ親が除外と書かれているときは親の
            'タグに除外を追加する

            'ターゲットできに親ならキャンセル
            If tSetParent Is Nothing Then    'add1.2.3.0
                ' With no isParent ancestor, the node becomes a parent setting on its own, and
                ' nothing is pushed to its children here.
                d.isParent = True
            Else
                If d.BackupMode = enmBackupMode.bk_reject Then
                    ' In both branches, the node's relative path is added to the ancestor's
                    ' RejectFolder, so the ancestor stops covering it and the node's own setting
                    ' takes over. The branches differ in IsDoAct and in whether logPrefix is
                    ' cleared.
                    AddRejectFolder(pathComb, tSetParent)
                    d.isParent = True
                    d.logPrefixParent = ""                      '2012.04.18 setunderやってるからいらない
                    d.IsDoAct = False
                    ' Every descendant is re-tagged with a clone of d, so the subtree follows the
                    ' node's new setting.
                    SetUnderNode(Me.TreeViewFolder.SelectedNode, d)
                Else
                    'チェックさせる
                    AddRejectFolder(pathComb, tSetParent)
                    d.isParent = True
                    d.logPrefixParent = ""
                    d.logPrefix = ""                            '2012.02.15 TREEPREFIX
                    d.IsDoAct = True
                    SetUnderNode(Me.TreeViewFolder.SelectedNode, d)
                End If
                ' GetParentSetting returned a clone, so the ancestor's new exclusion reaches the
                ' tree only through this assignment.
                nodeParent.Tag = tSetParent.CloneCopy       'add1.2.3.0
            End If

            ' Storing a clone detaches the node's tag from d.
            Me.TreeViewFolder.SelectedNode.Tag = d.CloneCopy 'タグのclsSettingを入れなおす

            'ForeColor 未設定の場合もある
            Me.TreeViewFolder.SelectedNode.ForeColor = GetNodeTextForeColor(d)
            ' Descendants take the node's color whether or not SetUnderNode ran, which includes
            ' the case with no isParent ancestor.
            ChangeChildNodesTextColor(Me.TreeViewFolder.SelectedNode, Me.TreeViewFolder.SelectedNode.ForeColor)

        Catch ex As Exception
            MessageBox.Show(Me, MethodInfo.GetCurrentMethod.ReflectedType.Name & ":" & MethodInfo.GetCurrentMethod.Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Paints every descendant of nodeStart, depth first, with colorDraw; nodeStart itself keeps
    ''' its color.
    ''' </summary>
    Private Sub ChangeChildNodesTextColor(ByVal nodeStart As TreeNode, ByVal colorDraw As Color)
        'ノードツリーのForeColorをかえる
        Try
            If nodeStart.Nodes.Count = 0 Then Exit Sub
            For Each nodeChild As TreeNode In nodeStart.Nodes
                nodeChild.ForeColor = colorDraw
                If nodeChild.Nodes.Count > 0 Then ChangeChildNodesTextColor(nodeChild, colorDraw)
            Next
        Catch ex As Exception
            MessageBox.Show(Me, MethodInfo.GetCurrentMethod.ReflectedType.Name & ":" & MethodInfo.GetCurrentMethod.Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Recursively gives each descendant of node a clone of tSet pointed at its own folder.
    ''' BackupObject is the parent's BackupObject plus the node text: C:\Data with child Docs and
    ''' grandchild X gives C:\Data\Docs and C:\Data\Docs\X. Each clone is marked not isParent and
    ''' takes tSet's logPrefix as logPrefixParent. Placeholder children are tagged the same way.
    ''' </summary>
    Private Sub SetUnderNode(ByVal node As TreeNode, _
                                ByVal tSet As clsSetting)
        '配下のノード、クローンをつけて設定
        Dim tSetUnder As clsSetting                             'ノード用setting
        For Each nodeUnder As TreeNode In node.Nodes
            tSetUnder = tSet.CloneCopy                          'ノード用settingにCopy
            With tSetUnder
                .isParent = False
                .logPrefixParent = tSet.logPrefix               '2012.04.17 add
                .BackupObject = String.Format("{0}\{1}", tSet.BackupObject, nodeUnder.Text)
            End With
            With nodeUnder
                .Tag = tSetUnder
                .ForeColor = GetNodeTextForeColor(tSetUnder)
                .Checked = tSetUnder.IsDoAct
                If .Nodes.Count > 0 Then
                    SetUnderNode(nodeUnder, tSetUnder)          'ここでタグのロードも考えると親の上書きチェックがいる
                End If
            End With
        Next
    End Sub
    Private Sub AddRejectFolder(ByVal targetPath As String, _
                                ByRef tSetParent As clsSetting)
        ' The target is lower-cased and the parent's BackupObject (through AddFolderSlash) is
        ' removed, so the stored entry stays relative to the parent.
        targetPath = targetPath.ToLower.Replace(AddFolderSlash(tSetParent.BackupObject.ToLower), "")
        If tSetParent.RejectFolder.Count = 0 Then
            tSetParent.RejectFolder.Add(targetPath)
        Else
            'すでに入ってないかをチェックする
            Dim isListed As Boolean = False         '追加が重複したときに追加しないフラグ
            Dim isRemove As Boolean = False         'リムーブフラグ:上位にあった場合true
            Dim index As Integer = -1
            For Each strReject As String In tSetParent.RejectFolder
                index += 1
                ' The first existing entry lying below the target, such as "a\b" for target "a",
                ' is replaced by the target. For example, {"a\b","a\c"} with target "a" becomes
                ' {"a\c","a"}.
                If strReject.ToLower.StartsWith(targetPath & "\") Then
                    isRemove = True
                    Exit For
                End If
            Next
            If isRemove AndAlso index >= 0 Then
                '上位にあるので削除しておく
                tSetParent.RejectFolder.RemoveAt(index)
                tSetParent.RejectFolder.Add(targetPath)
            End If
            ' Entries are compared lower-cased, so a target that differs only in case is not added
            ' twice. After a replacement, the target is already listed and nothing more is added.
            For Each strReject As String In tSetParent.RejectFolder
                If strReject.ToLower = targetPath Then
                    isListed = True
                    Exit For
                End If
            Next
            If isListed = False Then '存在しなければ追加
                tSetParent.RejectFolder.Add(targetPath)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Removes the first entry equal to targetPath, compared case-insensitively after the same
    ''' lowercasing and prefix removal as AddRejectFolder. An empty list or no match changes
    ''' nothing.
    ''' </summary>
    Private Sub DelRejectFolder(ByVal targetPath As String, _
                                ByRef tSetParent As clsSetting)

        targetPath = targetPath.ToLower.Replace(AddFolderSlash(tSetParent.BackupObject.ToLower), "")
        If tSetParent.RejectFolder.Count = 0 Then Exit Sub
        Dim isFound As Boolean = False
        Dim index As Integer = -1
        ' When nothing matches, the loop leaves index at Count, which is why the removal is
        ' guarded by isFound.
        For index = 0 To tSetParent.RejectFolder.Count - 1
            If tSetParent.RejectFolder(index).ToLower = targetPath.ToLower Then
                isFound = True
                Exit For
            End If
        Next

        '削除できるのはtSetParent.RejectFolder(index)のtSetParent.RejectFolder.RemoveAt(index)
        If isFound Then
            tSetParent.RejectFolder.RemoveAt(index)
        End If
    End Sub
End Class

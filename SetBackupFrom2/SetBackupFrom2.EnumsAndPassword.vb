' Supports the SetBackupFrom2 user control: it declares the control's mode and tree-kind enums,
' owner-draws top-level nodes of both tree views, and edits the clsSetting objects held in
' folder-tree node tags. The folder-tree handlers follow one pattern: read the selected node's Tag
' as a clsSetting, change that same object, then store a CloneCopy back into Tag.
' GetDiffListCompressAndEncrypt compares the _tSeparateSettingS list with _tSeparateSettingR and
' with itself, and reports entries whose compression, encryption or passphrase differ. Most
' handlers report exceptions in an error message box naming the class and method instead of
' rethrowing them.
Imports CommonVB.CommonFunc
Imports ReadWriteXML.ReadWriteConfigXML

Partial Public Class SetBackupFrom2
    Inherits System.Windows.Forms.UserControl

#Region "Declare"
    Public Enum enmActMode
        PC
        FS
        PCPro
        FSPro
    End Enum

    Public Enum enmLocalOrNetwork
        Local
        Network
    End Enum

    Public Enum enmScrMode
        Normal
        Easy
    End Enum

    Public Enum enmKindTreeView
        Category
        Folder
    End Enum

#End Region


    ''' <summary>
    ''' Turns a category node's check state into the IsDoAct flag of the setting for that node's
    ''' backup kind, creating and initialising a setting when none exists, then recolours the node
    ''' and writes the setting into _tSeparateSetting.tSetting.
    ''' </summary>
    Private Sub ChangeSettingForCategoryForEasy(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)

        Dim strBackupObject As String
        Dim targetBackupKind As CommonVB.CommonFunc.enmBackupKind
        Dim index As Integer

        Try
            If Me.TreeViewCategory.SelectedNode Is Nothing Then Exit Sub
            ' Level-0 nodes are skipped, so checking a top-level category node changes no setting
            ' here.
            If Me.TreeViewCategory.SelectedNode.Level = 0 Then Exit Sub

            strBackupObject = ""
            GetBackupKind(Me.TreeViewCategory.SelectedNode, targetBackupKind, strBackupObject)

            ' index starts at -1. Unless the search sets it, the setting is appended below
            ' rather than stored over an existing entry.
            index = -1
            Dim sSetting As clsSetting
            sSetting = SearchSettingByBackupKind(targetBackupKind, index, "")
            If sSetting Is Nothing Then
                ' No setting exists yet for this backup kind, so a new one is initialised and
                ' later appended because index stays -1.
                sSetting = New clsSetting
                sSetting.Initialize(targetBackupKind, False)
            End If

            sSetting.IsDoAct = e.Node.Checked
            ' The colour is taken after IsDoAct changes, so the node shows the new checked state
            ' at once.
            e.Node.ForeColor = GetNodeTextForeColor(sSetting)

            If index < 0 Then
                Me._tSeparateSetting.tSetting.Add(sSetting)
            Else
                Me._tSeparateSetting.tSetting(index) = sSetting.CloneCopy
            End If

        Catch ex As Exception
            MessageBox.Show(Me, Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name + ":" + Reflection.MethodBase.GetCurrentMethod.Name + vbCrLf + ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Child nodes use the default drawing; only level-0 nodes are painted here, with a background
    ''' fill, dotted connector lines, an expand glyph and column text split at '|'.
    ''' </summary>
    Private Sub TreeView_DrawNode(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawTreeNodeEventArgs) Handles TreeViewFolder.DrawNode, TreeViewCategory.DrawNode


        If e.Node.Level > 0 Then
            e.DrawDefault = True
            Exit Sub
        End If

        'ノードのテキストを取得する
        Dim txt As String = e.Node.Text
        '描画するノードの範囲を取得する
        Dim rect As Rectangle = e.Bounds

        'Nodeの範囲が無ければ何もしない
        If e.Bounds.Height < 0 Or e.Bounds.Width < 1 Then
            Exit Sub
        End If

        ' ItemHeight is the horizontal step per tree level, not the node height. At level 0 the
        ' positions work out to controlPointLeft = 0*19+6 = 6, linePosX = 6 and textPositionLeft =
        ' 22.
        Dim ItemHeight As Integer = 19
        Dim defaultIndent As Integer = 6
        Dim defaultDoubleIndent As Integer = defaultIndent * 2

        'ControlPointLeftを算出
        Dim controlPointLeft As Integer = e.Node.Level * ItemHeight + defaultIndent
        '線を表示する座標の「X」座標位置
        Dim linePosX As Integer = controlPointLeft
        'ノードのテキスト座標
        Dim textPositionLeft As Integer = linePosX + 16

        '色の取得
        Dim nodeBackColor As Color = DirectCast(sender, TreeView).BackColor
        Dim nodeForeColor As Color = Color.Black

        ' Nodes without a clsSetting tag keep black text.
        Dim sSetting As clsSetting = e.Node.Tag
        If sSetting IsNot Nothing Then
            nodeForeColor = GetNodeTextForeColor(sSetting)
        End If

        'ノードの背景を塗りつぶす
        Dim b As Brush
        b = New SolidBrush(nodeBackColor)
        If e.Node.Level = 0 Then
            e.Graphics.FillRectangle(b, rect)
        End If
        b.Dispose()

        '線の色とスタイルを指定する
        Dim p As New System.Drawing.Pen(Color.FromArgb(128, 128, 128))
        p.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
        'Y座標の中間の位置
        Dim wY As Integer = CInt(Math.Round((rect.Top + rect.Bottom) / 2.0, 0))

        '線を描くX座標位置
        Dim penPositionLeft As Single

        If CType(sender, TreeView).ShowLines Then
            penPositionLeft = defaultIndent * 2

            Try
                ' The first root node draws only from its middle down, and only if a sibling
                ' follows, so the vertical line starts at its own connector.
                If e.Node.Level = 0 And e.Node.PrevNode Is Nothing Then
                    If e.Node.NextNode IsNot Nothing Then
                        'Topから中間の線を描く
                        e.Graphics.DrawLine(p, penPositionLeft - 1, wY, penPositionLeft - 1, rect.Bottom)
                    End If
                Else
                    ' Walks from this node up through its parents; each ancestor that still has a
                    ' following sibling gets a full-height vertical line in its column. For a
                    ' level-0 node the loop runs once, at x = 0*19+12-1 = 11.
                    Dim tnParent As TreeNode = e.Node
                    'Parent方向に向かって
                    For loopParent As Integer = e.Node.Level To 0 Step -1
                        '自分が最終ノードなら処理なし
                        If tnParent.NextNode IsNot Nothing Then
                            penPositionLeft = loopParent * ItemHeight + (defaultIndent * 2)

                            'Topから中間の線を描く
                            e.Graphics.DrawLine(p, penPositionLeft - 1, rect.Top, penPositionLeft - 1, rect.Bottom)
                        End If

                        'Parent Nodeへ
                        tnParent = tnParent.Parent
                    Next loopParent

                    'Pマイマイナスより上部から中間までの長さの線
                    penPositionLeft = e.Node.Level * ItemHeight + defaultDoubleIndent

                    'Topから中間の線を描く
                    e.Graphics.DrawLine(p, penPositionLeft - 1, rect.Top, penPositionLeft - 1, wY)
                End If
                '-さ 方向に描ける横線
                '描線設定行
                e.Graphics.DrawLine(p, linePosX + defaultIndent - 1, wY, linePosX + defaultIndent + 10 - 1, wY)

            Catch ex As Exception

            End Try

        End If
        p.Dispose()

        ' The glyph is drawn only for nodes with children; the 16x16 box starts at x = linePosX-1
        ' and sits 7 pixels above the midpoint.
        If CType(sender, TreeView).ShowPlusMinus And e.Node.Nodes.Count > 0 Then
            'ボタンの描画
            Dim r As Rectangle = New Rectangle(linePosX - 1, wY - 7, 16, 16)

            '展開状態を調べる
            Dim st As VisualStyles.VisualStyleElement
            If e.Node.IsExpanded Then
                st = VisualStyles.VisualStyleElement.TreeView.Glyph.Opened
            Else
                st = VisualStyles.VisualStyleElement.TreeView.Glyph.Closed
            End If

            Try
                ' VisualStyleRenderer throws when visual styles are unavailable; the catch below
                ' then leaves the node without a glyph.
                Dim vsr As New VisualStyles.VisualStyleRenderer(st)
                vsr.DrawBackground(e.Graphics, r)
            Catch ex As Exception

            End Try
        End If

        'ノードのテキスト座標を準備する
        Dim rPointText As Point = New Point(rect.Left + textPositionLeft, rect.Top)
        Dim rPointpItem As Point = New Point(rPointText.X, rPointText.Y)
        Dim drawFont As Font
        drawFont = CType(sender, TreeView).Font
        If drawFont Is Nothing Then
            drawFont = Me.Font
        End If

        Dim format As New StringFormat
        format.Alignment = StringAlignment.Near
        format.LineAlignment = StringAlignment.Center
        format.FormatFlags = StringFormatFlags.NoWrap
        ' Each '|'-separated part is one column. Every column starts at the previous one's X plus
        ' its width in mColumnWidthList: with "A|B" and widths 100 and 80, A starts at
        ' rect.Left+22 and B at rect.Left+122. A width is read after every column, including the
        ' last, so the list needs one entry per column.
        Dim itmList() As String = txt.Split(CType("|", Char))
        'すべての列について
        For x As Integer = 0 To itmList.GetLength(0) - 1

            ' Each cell reaches the node's right edge; NoWrap keeps the text on one line, and the
            ' cell width is counted from the column start.
            Dim rPointCell As Rectangle = New Rectangle(rPointpItem.X, rPointpItem.Y, rect.Right - rPointpItem.X, rect.Bottom - rPointpItem.Y)
            Using fb As New SolidBrush(nodeForeColor)
                e.Graphics.DrawString(itmList(x), drawFont, fb, rPointCell, format)
            End Using
            rPointpItem.X += mColumnWidthList(x)
        Next
    End Sub

    ''' <summary>
    ''' Limits value to the range min..max: Clamp(-3, 0, 10) gives 0 and Clamp(25, 0, 10) gives 10.
    ''' If min &gt; max, any value below min returns min.
    ''' </summary>
    Private Function Clamp(ByVal value As Integer, ByVal min As Integer, ByVal max As Integer) As Integer
        If value < min Then
            Return min
        End If
        If value > max Then
            Return max
        End If
        Return value
    End Function

    Private Sub PanelSetting_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelSetting.DoubleClick

        ' The debug panel toggles only when the main setting's IsDebug flag is set; otherwise a
        ' double-click does nothing.
        If Me._tMainSetting.IsDebug = False Then Exit Sub

        Me.pnlDebug.Visible = Not (Me.pnlDebug.Visible)
        If Me.pnlDebug.Visible Then
            Me.pnlDebug.Left = Me.PanelBase.Left
            Me.pnlDebug.Top = 0
        End If

    End Sub

    ''' <summary>
    ''' Opens the passphrase dialog preloaded with the selected folder setting's passphrase. The new
    ''' value comes back through the SendPassphrase event, handled by _dlgInput_SendPassphrase while
    ''' the dialog is still open.
    ''' </summary>
    Private Sub btnPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPassword.Click

        Try
            Dim sSetting As clsSetting
            sSetting = CType(Me.TreeViewFolder.SelectedNode.Tag, clsSetting).CloneCopy
            If sSetting Is Nothing Then Exit Sub
            Me._dlgInput = New dlgInputPassPhrase
            Me._dlgInput.SetPassPhrase = sSetting.PassPhrase
            Me._dlgInput.ShowDialog(Me)
            ' ShowDialog is modal, so the event has already been handled before the dialog is
            ' disposed.
            Me._dlgInput.Dispose()

        Catch ex As Exception
            MessageBox.Show(Me, Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name + ":" + Reflection.MethodBase.GetCurrentMethod.Name + vbCrLf + ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' One handler serves both browse buttons; sender chooses whether the pre-backup or post-backup
    ''' script slot is filled. Choosing a file clears that slot's parameter string.
    ''' </summary>
    Private Sub btnReferBefore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReferBefore.Click, btnReferAfter.Click

        Try
            If Me.TreeViewFolder.SelectedNode Is Nothing Then Exit Sub
            Dim sSetting As clsSetting
            sSetting = CType(Me.TreeViewFolder.SelectedNode.Tag, clsSetting)
            If sSetting Is Nothing Then Exit Sub

            Dim dlg As New OpenFileDialog()
            With dlg
                .InitialDirectory = "::{20D04FE0-3AEA-1069-A2D8-08002B30309D}"
                .Filter = "実行可能ファイル(*.exe; *.cmd; *.bat)|*.exe;*.cmd;*.bat|すべてのファイル(*.*)|*.*"
            End With

            dlg.ShowDialog(Me)
            ' A cancelled dialog leaves FileName empty, so the setting and text boxes are left
            ' unchanged.
            If dlg.FileName <> "" Then
                Select Case True
                    Case sender Is Me.btnReferBefore
                        sSetting.scriptPrePath = dlg.FileName
                        sSetting.scriptPreParam = ""
                        Me.txtShellBefore.Text = dlg.FileName
                        Me.txtShellBefore.Focus()
                    Case sender Is Me.btnReferAfter
                        sSetting.scriptPostPath = dlg.FileName
                        sSetting.scriptPostParam = ""
                        Me.txtShellAfter.Text = dlg.FileName
                        Me.txtShellAfter.Focus()
                End Select
                Me.TreeViewFolder.SelectedNode.Tag = sSetting.CloneCopy
            End If
            dlg.Dispose()

        Catch ex As Exception
            MessageBox.Show(Me, Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name + ":" + Reflection.MethodBase.GetCurrentMethod.Name + vbCrLf + ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Checks that any script paths exist and that account and password are entered, then runs
    ''' CheckAnothoerAccount as a login test. Domain, user and password are stored only when the
    ''' test succeeds.
    ''' </summary>
    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click

        Try
            Dim sSetting As clsSetting
            sSetting = CType(Me.TreeViewFolder.SelectedNode.Tag, clsSetting)
            If sSetting Is Nothing Then Exit Sub

            Dim tmpShellPath As String = ""
            Dim tmpShellParam As String = ""
            ' Parsed as (Trim = "") = False, meaning the box is not blank.
            If Me.txtShellBefore.Text.Trim = "" = False Then
                ' The text is split into an executable path and parameters, and only the path must
                ' exist on disk.
                CommonVB.CommonFunc.DivideScriptToPart(Me.txtShellBefore.Text, tmpShellPath, tmpShellParam)
                If Not IO.File.Exists(tmpShellPath) Then
                    Me.txtShellBefore.Focus()
                    MessageBox.Show(Me, "バックアップ前実行ファイルが存在しません。", TITLE_WARNINIG, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                ' sSetting is the tag object itself, so script values written here stay in the tag
                ' even if a later check exits early.
                sSetting.scriptPrePath = tmpShellPath
                sSetting.scriptPreParam = tmpShellParam
            End If
            If Me.txtShellAfter.Text.Trim = "" = False Then
                CommonVB.CommonFunc.DivideScriptToPart(Me.txtShellAfter.Text, tmpShellPath, tmpShellParam)
                If Not IO.File.Exists(tmpShellPath) Then
                    Me.txtShellAfter.Focus()
                    MessageBox.Show(Me, "バックアップ後実行ファイルが存在しません。", TITLE_WARNINIG, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                sSetting.scriptPostPath = tmpShellPath
                sSetting.scriptPostParam = tmpShellParam
            End If
            If Me.txtAccount.Text = "" Then
                MessageBox.Show(Me, "アカウントを入力してください。", TITLE_ATTENTION, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.txtAccount.Focus()
                Exit Sub
            End If
            If Me.txtPasswd.Text = "" Then
                MessageBox.Show(Me, "パスワードを入力してください。", TITLE_ATTENTION, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.txtPasswd.Focus()
                Exit Sub
            End If

            If CommonVB.CommonFunc.CheckAnothoerAccount(Me._pathTemp, Me.txtDomain.Text, Me.txtAccount.Text, Me.txtPasswd.Text) = False Then
                MessageBox.Show(Me, "アカウントまたはパスワードを確認してください。", TITLE_ATTENTION, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            Else
                MessageBox.Show(Me, "ログインテスト成功しました。", TITLE_INFO, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            ' Credentials are saved only after a successful login test, and are then stored back
            ' as a fresh clone.
            sSetting.scriptDomain = Me.txtDomain.Text
            sSetting.scriptUser = Me.txtAccount.Text
            sSetting.scriptPassword = Me.txtPasswd.Text
            Me.TreeViewFolder.SelectedNode.Tag = sSetting.CloneCopy


        Catch ex As Exception
            MessageBox.Show(Me, Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name + ":" + Reflection.MethodBase.GetCurrentMethod.Name + vbCrLf + ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub _dlgInput_SendPassphrase(ByVal passPhrase As String) Handles _dlgInput.SendPassphrase
        Try
            Dim sSetting As clsSetting
            sSetting = CType(Me.TreeViewFolder.SelectedNode.Tag, clsSetting)
            If sSetting Is Nothing Then Exit Sub

            ' The passphrase is written to the tag's setting. The label shows 設定有 (set) or 設定無
            ' (not set), depending on whether the decrypted passphrase is empty.
            sSetting.PassPhrase = passPhrase
            Me.TreeViewFolder.SelectedNode.Tag = sSetting.CloneCopy
            If DoDecryptPassphrase(passPhrase) = "" Then
                Me.lblPasswd.Text = "設定無"
            Else
                Me.lblPasswd.Text = "設定有"
            End If

        Catch ex As Exception
            MessageBox.Show(Me, Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name + ":" + Reflection.MethodBase.GetCurrentMethod.Name + vbCrLf + ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds entries of the form "index|Dst|BackupObject|flag" for S settings whose compression,
    ''' encryption or passphrase differ from a matching R setting; the flag is 1 for myShare, 2 for
    ''' kindSfs above OFF, and 0 otherwise. An S setting with no R match is instead compared with S
    ''' settings whose path contains it. Returns Nothing on any exception, so callers must test for
    ''' it.
    ''' </summary>
    Public Function GetDiffListCompressAndEncrypt() As List(Of String)

        Try

            Dim lstRtn As New List(Of String)
            Dim isFind As Boolean = False
            Dim targetPath As String = ""
            Dim comparePath As String = ""
            Dim passphraseTarget As String = ""
            Dim passphraseCompare As String = ""

            lstRtn.Clear()

            If Me._tSeparateSettingS.tSetting.Count = 0 Then Return lstRtn

            For loopTarget As Integer = 0 To Me._tSeparateSettingS.tSetting.Count - 1
                isFind = False

                ' An empty passphrase is replaced by its encrypted form, so it compares equal to a
                ' stored encrypted empty passphrase.
                If Me._tSeparateSettingS.tSetting(loopTarget).PassPhrase = "" Then
                    passphraseTarget = CommonVB.CommonFunc.DoEncryptPassphrase(Me._tSeparateSettingS.tSetting(loopTarget).PassPhrase)
                Else
                    passphraseTarget = Me._tSeparateSettingS.tSetting(loopTarget).PassPhrase
                End If

                For loopCompare As Integer = 0 To Me._tSeparateSettingR.tSetting.Count - 1
                    ' Entries are matched by BackupObject, ignoring case. Each differing match
                    ' adds its own entry, so one index can appear more than once.
                    If Me._tSeparateSettingS.tSetting(loopTarget).BackupObject.ToLower = Me._tSeparateSettingR.tSetting(loopCompare).BackupObject.ToLower Then
                        isFind = True
                        If Me._tSeparateSettingR.tSetting(loopCompare).PassPhrase = "" Then
                            passphraseCompare = CommonVB.CommonFunc.DoEncryptPassphrase(Me._tSeparateSettingR.tSetting(loopCompare).PassPhrase)
                        Else
                            passphraseCompare = Me._tSeparateSettingR.tSetting(loopCompare).PassPhrase
                        End If

                        If Me._tSeparateSettingS.tSetting(loopTarget).IsCompress <> Me._tSeparateSettingR.tSetting(loopCompare).IsCompress _
                                Or Me._tSeparateSettingS.tSetting(loopTarget).IsEncryption <> Me._tSeparateSettingR.tSetting(loopCompare).IsEncryption _
                                Or passphraseTarget <> passphraseCompare Then
                            If Me._tSeparateSettingR.tSetting(loopCompare).myShare Then
                                lstRtn.Add(loopTarget.ToString & "|" & Me._tSeparateFile.Dst & "|" & Me._tSeparateSettingR.tSetting(loopCompare).BackupObject & "|1")
                            ElseIf Me._tSeparateSettingR.tSetting(loopCompare).kindSfs > clsSetting.Sfs.OFF Then
                                lstRtn.Add(loopTarget.ToString & "|" & Me._tSeparateFile.Dst & "|" & Me._tSeparateSettingR.tSetting(loopCompare).BackupObject & "|2")
                            Else
                                lstRtn.Add(loopTarget.ToString & "|" & Me._tSeparateFile.Dst & "|" & Me._tSeparateSettingR.tSetting(loopCompare).BackupObject & "|0")
                            End If
                        End If
                    End If
                Next

                ' A setting that has a match in R skips the nesting check below.
                If isFind Then Continue For

                For loopOther As Integer = 0 To Me._tSeparateSettingS.tSetting.Count - 1

                    If loopOther = loopTarget Then Continue For

                    targetPath = CommonVB.CommonFunc.AddFolderSlash(Me._tSeparateSettingS.tSetting(loopTarget).BackupObject).ToLower
                    comparePath = CommonVB.CommonFunc.AddFolderSlash(Me._tSeparateSettingS.tSetting(loopOther).BackupObject).ToLower

                    ' Paths end in a slash before the substring test, so "C:\Data" matches
                    ' "C:\Data\Sub" ("c:\data\sub\" contains "c:\data\") but not "C:\Database".
                    ' Each differing enclosing entry adds the target again.
                    If targetPath.IndexOf(comparePath) > -1 Then
                        ' Here the passphrases are compared as stored, without the
                        ' empty-passphrase normalisation used above.
                        If Me._tSeparateSettingS.tSetting(loopOther).IsCompress <> Me._tSeparateSettingS.tSetting(loopTarget).IsCompress _
                                Or Me._tSeparateSettingS.tSetting(loopOther).IsEncryption <> Me._tSeparateSettingS.tSetting(loopTarget).IsEncryption _
                                Or Me._tSeparateSettingS.tSetting(loopOther).PassPhrase <> Me._tSeparateSettingS.tSetting(loopTarget).PassPhrase _
                           Then
                            If Me._tSeparateSettingS.tSetting(loopTarget).myShare Then
                                lstRtn.Add(loopTarget.ToString & "|" & Me._tSeparateFileS.Dst & "|" & Me._tSeparateSettingS.tSetting(loopTarget).BackupObject & "|1")
                            ElseIf Me._tSeparateSettingS.tSetting(loopTarget).kindSfs > clsSetting.Sfs.OFF Then
                                lstRtn.Add(loopTarget.ToString & "|" & Me._tSeparateFileS.Dst & "|" & Me._tSeparateSettingS.tSetting(loopTarget).BackupObject & "|2")
                            Else
                                lstRtn.Add(loopTarget.ToString & "|" & Me._tSeparateFileS.Dst & "|" & Me._tSeparateSettingS.tSetting(loopTarget).BackupObject & "|0")
                            End If
                        End If
                    End If
                Next
            Next

            Return lstRtn

        Catch ex As Exception
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Writes the text box the user has just left into the selected folder node's setting; nothing
    ''' happens while _isNoAction is set.
    ''' </summary>
    Private Sub txtShell_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAccount.Leave, txtDomain.Leave, txtPasswd.Leave, txtShellAfter.Leave, txtShellBefore.Leave

        'テキストボックス更新時の場合

        If Me._isNoAction Then Exit Sub
        Dim sSetting As clsSetting
        sSetting = CType(Me.TreeViewFolder.SelectedNode.Tag, clsSetting)
        If sSetting Is Nothing Then Exit Sub

        Dim tmpShellPath As String = ""
        Dim tmpShellParam As String = ""
        Select Case True
            Case sender Is txtShellBefore
                ' A blank box clears both the path and the parameters of that script slot.
                If Me.txtShellBefore.Text.Trim = "" Then
                    sSetting.scriptPrePath = ""
                    sSetting.scriptPreParam = ""
                Else
                    CommonVB.CommonFunc.DivideScriptToPart(Me.txtShellBefore.Text, tmpShellPath, tmpShellParam)
                    ' A missing executable returns focus to the box, shows a warning and exits
                    ' before the tag is rewritten.
                    If Not IO.File.Exists(tmpShellPath) Then
                        Me.txtShellBefore.Focus()
                        MessageBox.Show(Me, "バックアップ前実行ファイルが存在しません。", TITLE_WARNINIG, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                    sSetting.scriptPrePath = tmpShellPath
                    sSetting.scriptPreParam = tmpShellParam
                End If
            Case sender Is txtShellAfter
                If Me.txtShellAfter.Text.Trim = "" Then
                    sSetting.scriptPostPath = ""
                    sSetting.scriptPostParam = ""
                Else
                    CommonVB.CommonFunc.DivideScriptToPart(Me.txtShellAfter.Text, tmpShellPath, tmpShellParam)
                    If Not IO.File.Exists(tmpShellPath) Then
                        Me.txtShellAfter.Focus()
                        MessageBox.Show(Me, "バックアップ後実行ファイルが存在しません。", TITLE_WARNINIG, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                    sSetting.scriptPostPath = tmpShellPath
                    sSetting.scriptPostParam = tmpShellParam
                End If
            Case sender Is txtDomain
                If Me.txtDomain.Text.Trim = "" Then
                    sSetting.scriptDomain = ""
                Else
                    ' Domain and account are stored trimmed; the password below is stored exactly
                    ' as typed.
                    sSetting.scriptDomain = Me.txtDomain.Text.Trim
                End If
            Case sender Is txtAccount
                If Me.txtAccount.Text.Trim = "" Then
                    sSetting.scriptUser = ""
                Else
                    sSetting.scriptUser = Me.txtAccount.Text.Trim
                End If
            Case sender Is txtPasswd
                sSetting.scriptPassword = Me.txtPasswd.Text
        End Select
        ' Stores a fresh clone back into the tag, so the tag no longer holds the object edited
        ' above.
        Me.TreeViewFolder.SelectedNode.Tag = sSetting.CloneCopy

    End Sub

End Class

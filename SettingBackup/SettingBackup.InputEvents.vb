' Event handlers for the backup-settings control. Each reacts to one input, edits _tNowSetting
' (the setting of the node selected in TreeViewBackup) and usually calls ChangeNodeStatus so the
' node reflects the edit. While _isPossibleChange is False, the handlers either return early or
' skip the node refresh. Two setting lists are kept. _tSeparateSettingsComp is the baseline: reset
' copies from it and the passphrase check reads it. _tSeparateSettingsBk is the working list,
' indexed by each node tag's index and written by the login test. Most handlers catch any
' exception, write it to the access log at error level and show it with the method name prefixed.
Imports CommonVB.CommonFunc
Imports ReadWriteSettingFiles.ReadWriteSettingFiles

Partial Public Class SettingBackup
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Runs when a backup kind is chosen for the selected folder. The combo index is compared
    ''' directly with enmBackupKindFolder values, so the item order in cmbBackupMethod must match
    ''' that enum. While _isPossibleChange is False it returns at once, leaving the controls and the
    ''' node untouched.
    ''' </summary>
    Private Sub cmbBackupMethod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBackupMethod.SelectedIndexChanged
        Try
            If _isPossibleChange = False Then Exit Sub
            ' Read first because the share lookup below needs the folder path stored in the node's
            ' tag.
            Dim tNodeTag As typNodeTag = TreeViewBackup.SelectedNode.Tag
            Dim EnumNode As enmBackupKindFolder
            If cmbBackupMethod.SelectedIndex <> enmBackupKindFolder.NotBackup Then
                ' Both values come from the ProgramFiles folder, lowercased; the second also has
                ' any " (x86)" suffix removed, so a path ending in that suffix is matched in both
                ' forms.
                Dim ProgramX86Path As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles).ToLower
                Dim ProgramX64Path As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles).ToLower.Replace(" (x86)", "")
                ' The node path is resolved through CallAPI_NetShareGetInfo and lowercased, so the
                ' comparison below ignores case.
                Dim ShareName As String = CallAPI_NetShareGetInfo(tNodeTag.path.ToLower).ToLower
                ' When the resolved path equals either program-files form, the kind is refused: a
                ' warning is shown and the combo is forced back to NotBackup. Changing
                ' SelectedIndex raises this event again, so the handler re-enters with NotBackup,
                ' and this outer call then also continues with NotBackup.
                If ShareName = ProgramX86Path Or ShareName = ProgramX64Path Then
                    MessageBox.Show(Me, "このフォルダはバックアップ対象とすることはできません。" & vbCrLf _
                         & "必要に応じて、下層フォルダを設定してください。", "FileBackup 注意", _
                     MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    cmbBackupMethod.SelectedIndex = enmBackupKindFolder.NotBackup
                End If
            End If
            ' Each kind decides which option groups can be edited and records itself in EnumNode
            ' for ChangeNodeStatus. Only Folder enables the schedule button and label; NotBackup
            ' disables compression, encryption and the save/delete group.
            Select Case cmbBackupMethod.SelectedIndex
                Case enmBackupKindFolder.File
                    btnSchedule.Enabled = False
                    lblSchdule.Visible = False
                    grpBoxCompress.Enabled = True
                    grpBoxEncryption.Enabled = True
                    grpBoxSaveDel.Enabled = True
                    EnumNode = enmBackupKindFolder.File
                Case enmBackupKindFolder.Folder
                    btnSchedule.Enabled = True
                    lblSchdule.Visible = True
                    ' The label starts as the no-setting text and switches to the setting-present
                    ' text once any non-empty DayOfWeek entry is found. Exit For leaves only the
                    ' inner loop, and later days cannot switch it back.
                    lblSchdule.Text = "設定無"
                    For icnt As Integer = 0 To UBound(_tNowSetting.DayOfWeek)
                        For Each strValue As String In _tNowSetting.DayOfWeek(icnt)
                            If strValue <> "" Then
                                lblSchdule.Text = "設定有"
                                Exit For
                            End If
                        Next
                    Next
                    grpBoxCompress.Enabled = True
                    grpBoxEncryption.Enabled = True
                    grpBoxSaveDel.Enabled = True
                    EnumNode = enmBackupKindFolder.Folder
                Case enmBackupKindFolder.NotBackup
                    btnSchedule.Enabled = False
                    lblSchdule.Visible = False
                    grpBoxCompress.Enabled = False
                    grpBoxEncryption.Enabled = False
                    grpBoxSaveDel.Enabled = False
                    EnumNode = enmBackupKindFolder.NotBackup
            End Select
            ' Backup-kind changes pass False for both flags, unlike the other setting edits in
            ' this file, which pass True as the fourth argument.
            If _isPossibleChange = True Then ChangeNodeStatus(TreeViewBackup.SelectedNode, EnumNode, False, False)
        Catch ex As Exception
            ' Error path shared by most handlers: the exception message goes to the access log at
            ' Err level with this control's name and the method's name, then to a message box
            ' prefixed with the method name.
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Execute, Now, _
                            AccessLog.AccessLog.enmMessageLevel.Err, _
                            Me.Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, _
                            0, 0, 0, "", ex.Message, "", "", "")
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message, _
              "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Index 0 hides the generation count and stores 0; index 1 shows numUpDwGeneration and stores
    ''' its value. SaveGeneration is written even while _isPossibleChange is False; only the node
    ''' refresh is gated.
    ''' </summary>
    Private Sub cmbGeneration_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGeneration.SelectedIndexChanged
        Try
            Select Case cmbGeneration.SelectedIndex
                Case 0
                    numUpDwGeneration.Enabled = False
                    numUpDwGeneration.Visible = False
                    lblFix82.Visible = False
                    _tNowSetting.SaveGeneration = 0

                Case 1
                    numUpDwGeneration.Enabled = True
                    numUpDwGeneration.Visible = True
                    lblFix82.Visible = True
                    ' The up-down's Decimal Value is converted on assignment, e.g. a Value of 3
                    ' stores 3.
                    _tNowSetting.SaveGeneration = numUpDwGeneration.Value
            End Select
            If _isPossibleChange = True Then ChangeNodeStatus(TreeViewBackup.SelectedNode, _tNowSetting.BackupKindFolder, False, True)
        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Execute, Now, _
                            AccessLog.AccessLog.enmMessageLevel.Err, _
                            Me.Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, _
                            0, 0, 0, "", ex.Message, "", "", "")
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message, _
              "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub numUpDwGeneration_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numUpDwGeneration.ValueChanged
        Try
            ' Kept in step with the up-down whichever cmbGeneration index is active; the gate
            ' controls only the node refresh.
            _tNowSetting.SaveGeneration = numUpDwGeneration.Value
            If _isPossibleChange = True Then ChangeNodeStatus(TreeViewBackup.SelectedNode, _tNowSetting.BackupKindFolder, False, True)
        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Execute, Now, _
                            AccessLog.AccessLog.enmMessageLevel.Err, _
                            Me.Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, _
                            0, 0, 0, "", ex.Message, "", "", "")
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message, _
              "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmbDelMethod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDelMethod.SelectedIndexChanged
        Try
            ' DeleteMode holds the index as text, e.g. the third item gives "2", so the item order
            ' in cmbDelMethod defines the stored codes.
            _tNowSetting.DeleteMode = cmbDelMethod.SelectedIndex.ToString
            If _isPossibleChange = True Then ChangeNodeStatus(TreeViewBackup.SelectedNode, _tNowSetting.BackupKindFolder, False, True)
        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Execute, Now, _
                            AccessLog.AccessLog.enmMessageLevel.Err, _
                            Me.Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, _
                            0, 0, 0, "", ex.Message, "", "", "")
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message, _
              "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' If the baseline list holds an encrypted entry for this backup object, the stored passphrase
    ''' is decrypted and handed to dlgCheckPassphrase. Otherwise dlgInputPassPhrase opens preloaded
    ''' with the current, possibly unsaved, passphrase.
    ''' </summary>
    Private Sub btnPassword_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPassword.Click
        Try
            Dim hasStoredPassphrase As Boolean = False
            Dim storedPassphrase As String = Nothing

            ' BackupObject is compared case-insensitively; when several encrypted entries match,
            ' the last one in the list supplies the passphrase.
            For icntFile As Integer = 0 To _tSeparateSettingsComp.tSetting.Count - 1
                If _tSeparateSettingsComp.tSetting(icntFile).BackupObject.ToLower = _tNowSetting.BackupObject.ToLower() Then
                    If _tSeparateSettingsComp.tSetting(icntFile).IsEncryption Then
                        hasStoredPassphrase = True
                        storedPassphrase = _tSeparateSettingsComp.tSetting(icntFile).PassPhrase
                    End If
                End If
            Next
            If hasStoredPassphrase = True Then
                Dim dlgCheck As New dlgCheckPassphrase
                dlgCheck.SetPassphrase = DoDecryptPassphrase(storedPassphrase)
                dlgCheck.ShowDialog(Me)
                dlgCheck.Dispose()
            Else
                ' The input dialog lives in the field _dlgInput rather than a local, and is
                ' disposed as soon as ShowDialog returns.
                _dlgInput = New dlgInputPassPhrase
                _dlgInput.SetPassPhrase = _tNowSetting.PassPhrase
                _dlgInput.ShowDialog(Me)
                _dlgInput.Dispose()
            End If
        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Execute, Now, _
                            AccessLog.AccessLog.enmMessageLevel.Err, _
                            Me.Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, _
                            0, 0, 0, "", ex.Message, "", "", "")
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message, _
              "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a typSchdule structure from _tNowSetting and hands it to a new frmSchedule shown
    ''' modally.
    ''' </summary>
    Private Sub btnSchedule_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSchedule.Click
        Try
            _frmSchedule = New frmSchedule
            Dim tSchedule As frmSchedule.typSchdule = Nothing
            With tSchedule
                ' Initialize must run before IsWeek and SettingDay are indexed below.
                .Initialize()
                ' SchduleMode is a bit mask: &H1F (31, bits 0-4) marks every-week, and bit n sets
                ' IsWeek(n). For example, 5 (binary 101) sets IsWeek(0) and IsWeek(2) and leaves
                ' IsEveryWeek False.
                .IsEveryWeek = IIf(_tNowSetting.SchduleMode = &H1F, True, False)
                For icnt As Integer = 0 To UBound(.IsWeek)
                    .IsWeek(icnt) = IIf(((_tNowSetting.SchduleMode >> icnt) And 1) = 1, True, False)
                Next
                Dim strSplit() As String
                For iDayOfWeek As Integer = 0 To UBound(_tNowSetting.DayOfWeek)
                    For Each varDayOfweek As String In _tNowSetting.DayOfWeek(iDayOfWeek)
                        ' Each DayOfWeek entry has the form "n:v": n picks the SettingDay column
                        ' for that day and v is stored as a Short, so "3:120" under day 1 sets
                        ' SettingDay(1, 3) = 120. An entry without a colon or with a non-numeric
                        ' part throws, and the Catch reports it.
                        strSplit = Split(varDayOfweek, ":")
                        tSchedule.SettingDay(iDayOfWeek, CInt(strSplit(0))) = CShort(strSplit(1))
                    Next
                Next
            End With
            _frmSchedule.dataSchedule = tSchedule
            _frmSchedule.ShowDialog(Me)
            ' The form is disposed and the field cleared once the dialog closes.
            _frmSchedule.Dispose()
            _frmSchedule = Nothing
        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Execute, Now, _
                            AccessLog.AccessLog.enmMessageLevel.Err, _
                            Me.Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, _
                            0, 0, 0, "", ex.Message, "", "", "")
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message, _
              "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Serves both browse buttons; the identity of sender decides whether the before-script or the
    ''' after-script is set.
    ''' </summary>
    Private Sub btnRefer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReferBefore.Click, btnReferAfter.Click
        Try
            Dim dlgFile As New OpenFileDialog
            With dlgFile
                .InitialDirectory = "::{20D04FE0-3AEA-1069-A2D8-08002B30309D}"
                .Filter = "実行可能ファイル(*.exe; *.cmd; *.bat)|*.exe;*.cmd;*.bat|すべてのファイル(*.*)|*.*"
                .ShowDialog(Me)
                ' FileName stays empty when the dialog is cancelled, so nothing changes in that
                ' case.
                If (.FileName) <> "" Then
                    Select Case True
                        Case (sender Is btnReferBefore)
                            ' Picking a file replaces the script and clears its arguments. Setting
                            ' the text box afterwards raises txtInput_TextChanged, which, while
                            ' _isPossibleChange is True, splits the text into script and arguments
                            ' again and refreshes the node.
                            _tNowSetting.ScriptBefore = .FileName
                            _tNowSetting.ArgBefore = ""
                            txtShellBefore.Text = .FileName
                            txtShellBefore.Focus()
                        Case (sender Is btnReferAfter)
                            _tNowSetting.ScriptAfter = .FileName
                            _tNowSetting.ArgAfter = ""
                            txtShellAfter.Text = .FileName
                            txtShellAfter.Focus()
                    End Select
                End If
            End With
            dlgFile.Dispose()
        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Execute, Now, _
                            AccessLog.AccessLog.enmMessageLevel.Err, _
                            Me.Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, _
                            0, 0, 0, "", ex.Message, "", "", "")
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message, _
              "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by the account and script text boxes. Editing the domain, account or password clears
    ''' _isSettedAccount even while _isPossibleChange is False, so a login test must succeed again.
    ''' </summary>
    Private Sub txtInput_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDomain.TextChanged, txtAccount.TextChanged, txtPasswd.TextChanged, txtShellBefore.TextChanged, txtShellAfter.TextChanged
        Select Case True
            Case (sender Is txtDomain)
                _isSettedAccount = False
            Case (sender Is txtAccount)
                _isSettedAccount = False
            Case (sender Is txtPasswd)
                _isSettedAccount = False
        End Select
        If _isPossibleChange = True Then
            Select Case True
                Case (sender Is txtDomain)
                    _tNowSetting.DomainName = txtDomain.Text
                Case (sender Is txtAccount)
                    _tNowSetting.ExecuteUser = txtAccount.Text
                Case (sender Is txtPasswd)
                    ' The password is not stored as typed: EzCrypt fills a buffer of one byte per
                    ' character, which is read back as ASCII with trailing NUL bytes trimmed. An
                    ' empty box stores an empty string.
                    If txtPasswd.Text.Length > 0 Then
                        Dim bytData(0 To txtPasswd.Text.Length - 1) As Byte
                        EzCrypt(txtPasswd.Text, bytData(0))
                        _tNowSetting.ExecutePass = (System.Text.Encoding.ASCII.GetString(bytData)).TrimEnd(ControlChars.NullChar)
                    Else
                        _tNowSetting.ExecutePass = ""
                    End If

                Case (sender Is txtShellBefore)
                    ' DivideScriptToPart receives the text together with the script and argument
                    ' fields of _tNowSetting to fill.
                    DivideScriptToPart(txtShellBefore.Text, _tNowSetting.ScriptBefore, _tNowSetting.ArgBefore)
                Case (sender Is txtShellAfter)
                    DivideScriptToPart(txtShellAfter.Text, _tNowSetting.ScriptAfter, _tNowSetting.ArgAfter)
            End Select
            ChangeNodeStatus(TreeViewBackup.SelectedNode, _tNowSetting.BackupKindFolder, False, True)
        End If
    End Sub

    ''' <summary>
    ''' If the box holds only ChrW(1) characters, any key press clears it; an empty box also matches
    ''' and stays empty.
    ''' </summary>
    Private Sub txtAccount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAccount.KeyPress
        Dim strText As String = CType(sender, TextBox).Text
        If New String(ChrW(1), strText.Length) = strText Then
            CType(sender, TextBox).Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Does the same clearing as txtAccount_KeyPress, but for the Delete key, which does not raise
    ''' KeyPress.
    ''' </summary>
    Private Sub txtAccount_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles txtAccount.PreviewKeyDown
        Dim strText As String = CType(sender, TextBox).Text
        If e.KeyCode = Keys.Delete Then
            If New String(ChrW(1), strText.Length) = strText Then
                CType(sender, TextBox).Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Tests the entered credentials through CheckAnothoerAccount. _isSettedAccount is cleared
    ''' first, so any early return, failure or exception leaves it False; only a successful test
    ''' sets it True.
    ''' </summary>
    Private Sub btnLogin_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLogin.Click
        Try
            _isSettedAccount = False
            ' The account and the password must be non-empty; the domain may be blank.
            If txtAccount.Text = "" Then
                MessageBox.Show(Me, "アカウントを入力してください。", _
                 "FileBackup 注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtAccount.Focus()
                Exit Sub
            End If
            If txtPasswd.Text = "" Then
                MessageBox.Show(Me, "パスワードを入力してください。", _
                 "FileBackup 注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtPasswd.Focus()
                Exit Sub
            End If
            If CheckAnothoerAccount(txtDomain.Text, txtAccount.Text, txtPasswd.Text) = True Then
                MessageBox.Show(Me, "ログインテスト成功しました。", _
                 "FileBackup 情報", MessageBoxButtons.OK, MessageBoxIcon.Information)
                _isSettedAccount = True
                Dim tNodeTag As typNodeTag = CType(TreeViewBackup.SelectedNode.Tag, typNodeTag)
                ' The script and account info is applied to a clone, which then replaces both
                ' _tNowSetting and the working-list entry at the node's index, each as its own
                ' copy. For a node with a negative index nothing is stored; only the flag and the
                ' success message remain.
                Dim tSetting As typSetting = _tNowSetting.CloneCopy
                If tNodeTag.index >= 0 Then
                    tSetting.SetInfoOfExecuteScript(txtShellBefore.Text, txtShellAfter.Text, _
                                                                  txtDomain.Text, txtAccount.Text, txtPasswd.Text)
                    _tNowSetting = tSetting.CloneCopy
                    _tSeparateSettingsBk.tSetting(tNodeTag.index) = tSetting.CloneCopy
                    Exit Sub
                End If
            Else
                MessageBox.Show(Me, "アカウントまたはパスワードを確認してください。", _
                 "FileBackup 注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Execute, Now, _
                                AccessLog.AccessLog.enmMessageLevel.Err, _
                                Me.Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, _
                                0, 0, 0, "", ex.Message, "", "", "")
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message, _
              "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmSelectFile for the selected node's setting. Nodes with a negative index have no
    ''' working-list entry and are ignored.
    ''' </summary>
    Private Sub btnRejectFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRejectFile.Click
        Try
            Dim tNodeTag As typNodeTag = CType(TreeViewBackup.SelectedNode.Tag, typNodeTag)
            If tNodeTag.index < 0 Then Exit Sub
            ' RejectFile in _tNowSetting is reloaded from the working-list entry, so list edits
            ' not yet stored there are discarded before the dialog opens.
            _tNowSetting.RejectFile.Clear()
            For Each varRejectFile As String In _tSeparateSettingsBk.tSetting(tNodeTag.index).RejectFile
                _tNowSetting.RejectFile.Add(varRejectFile)
            Next
            If tNodeTag.index >= 0 Then
                ' The dialog receives the main settings, the current setting, the node's path and
                ' the BackupObject stored for this node.
                _frmSelectFile = New frmSelectFile(_tSettingMainBk, _
                                                   _tNowSetting, _
                                                   tNodeTag.path, _
                                                   _tSeparateSettingsBk.tSetting(tNodeTag.index).BackupObject)
            Else
                Exit Sub
            End If
            _frmSelectFile.ShowDialog(Me)
            _frmSelectFile.Dispose()
        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Execute, Now, _
                                AccessLog.AccessLog.enmMessageLevel.Err, _
                                Me.Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, _
                                0, 0, 0, "", ex.Message, "", "", "")
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message, _
              "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Makes the selected folder follow its nearest ancestor that carries its own setting
    ''' (isTopSet).
    ''' </summary>
    Private Sub btnSubordination_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSubordination.Click
        Try
            Dim tNodeTag As typNodeTag = CType(TreeViewBackup.SelectedNode.Tag, typNodeTag)
            Dim tNodeTagTop As typNodeTag = Nothing
            Dim tNode As TreeNode = TreeViewBackup.SelectedNode
            ' The walk starts at the parent, not at the node itself. A NotBackup ancestor aborts
            ' with a message, including the isTopSet one, since its kind is checked first.
            ' Reaching the root without an isTopSet ancestor leaves tNode as Nothing.
            Do
                tNode = tNode.Parent
                If tNode Is Nothing Then Exit Do
                tNodeTagTop = tNode.Tag
                If tNodeTagTop.BackupKind = enmBackupKindFolder.NotBackup Then
                    MessageBox.Show(Me, "途中のフォルダが除外となっているために、属性変更できません。" & vbCrLf _
                                     & "上位の除外フォルダを先に属性変更してください。", _
                                     "FileBackup 情報", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If tNodeTagTop.isTopSet = True Then Exit Do
            Loop
            If tNode Is Nothing Then
                MessageBox.Show(Me, "親フォルダが存在しないか、選択されているフォルダ自身が親です。", _
                           "FileBackup 情報", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The current setting becomes a clone of that ancestor's working entry, with DoAct
            ' copied explicitly, DoDelete set and the kind set to NotBackup. The node is marked
            ' Modify and no longer top-set, and its tag is written back before ChangeNodeStatus
            ' applies the ancestor's kind with True as the third argument.
            _tNowSetting = _tSeparateSettingsBk.tSetting(tNodeTagTop.index).CloneCopy
            _tNowSetting.DoAct = _tSeparateSettingsBk.tSetting(tNodeTagTop.index).DoAct
            _tNowSetting.DoDelete = True
            _tNowSetting.BackupKindFolder = enmBackupKindFolder.NotBackup
            tNodeTag.Act = enmActMode.Modify
            tNodeTag.isTopSet = False
            TreeViewBackup.SelectedNode.Tag = tNodeTag
            ChangeNodeStatus(TreeViewBackup.SelectedNode, tNodeTagTop.BackupKind, True, False)
            ' DispCommonPart runs only after the tag and _tNowSetting are updated.
            DispCommonPart()
        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Execute, Now, _
                                AccessLog.AccessLog.enmMessageLevel.Err, _
                                Me.Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, _
                                0, 0, 0, "", ex.Message, "", "", "")
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message, _
                        "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Discards all unsaved edits. The working list is replaced by a clone of the baseline, the
    ''' current setting is reinitialised and _lastNode is forgotten; then the tree is rebuilt and
    ''' node properties are reapplied from the restored list.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReset.Click
        Try
            _tSeparateSettingsBk = _tSeparateSettingsComp.CloneCopy
            _tNowSetting.Initialize()
            _lastNode = Nothing
            ' Layout of TreeViewBackup is suspended before the rebuild; tmrKick is enabled only
            ' after both rebuild steps have run.
            TreeViewBackup.SuspendLayout()
            DispTreeView(TreeViewBackup)
            SetNodePropertyUnderTwo(TreeViewBackup, _tSeparateSettingsBk)
            tmrKick.Enabled = True
            ' An Info entry records the reset in the access log.
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Execute, Now, _
                              AccessLog.AccessLog.enmMessageLevel.Info, _
                              Me.Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, _
                              0, 0, 0, "", "バックアップ設定が元に戻されました。", "", "", "")

        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Execute, Now, _
                                AccessLog.AccessLog.enmMessageLevel.Err, _
                                Me.Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, _
                                0, 0, 0, "", ex.Message, "", "", "")
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message, _
                      "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only flags the working list for deletion through isDelete. It returns True, or False if the
    ''' assignment throws, after the error is logged and shown.
    ''' </summary>
    Public Function ActionDelete() As Boolean
        Try
            _tSeparateSettingsBk.isDelete = True
            Return True
        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Execute, Now, _
                                AccessLog.AccessLog.enmMessageLevel.Err, _
                                Me.Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, _
                                0, 0, 0, "", ex.Message, "", "", "")
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message, _
              "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Each expansion hands the expanded node to ExpandNode.
    ''' </summary>
    Private Sub TreeViewBackup_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewBackup.AfterExpand
        Try
            ExpandNode(e.Node)
        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Execute, Now, _
                                AccessLog.AccessLog.enmMessageLevel.Err, _
                                Me.Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, _
                                0, 0, 0, "", ex.Message, "", "", "")
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message, _
                        "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class

Option Explicit On
Imports AccessLog
Imports CommonVB

Partial Public Class frmFirstTime
    Inherits System.Windows.Forms.Form

#Region "◆ Form1 ◆"

    '***************************************************
    ' 機能説明：「全選択」「全解除」ボタンクリックイベント
    ' 　　　　　（フォーム1）
    ' @param  obj; object
    ' @param  e; EventArgs
    ' @return なし
    '***************************************************
    Private Sub btnSelectRelease_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect.Click, btnRelease.Click

        ' Sets the check state of every root node of TreeViewSelect in one pass; the flag starts
        ' False, so any sender other than btnSelect leads to clearing.
        Dim selectFlag As Boolean = False       ' 選択したかを判断

        Try

            ' Select Case True runs the first Case whose expression evaluates to True; here each
            ' expression is an identity test on the sender.
            Select Case True

                '「全選択」クリック
                Case sender Is btnSelect

                    selectFlag = True

                    '「全解除」クリック
                Case sender Is btnRelease

                    selectFlag = False

            End Select

            '全てのノード選択
            For Each ndParent As TreeNode In TreeViewSelect.Nodes

                ' Only the nodes held directly in TreeViewSelect.Nodes are assigned; this loop
                ' does not visit child nodes.
                ndParent.Checked = selectFlag

            Next

        Catch ex As Exception
            'ログ設定
            _AccessLog.WriteLog( _
                   AccessLog.AccessLog.enmLogKind.ERR_LOG _
                   , Now _
                   , AccessLog.AccessLog.enmMessageLevel.ERR_LEVEL3 _
                   , Me.Name _
                   , System.Reflection.MethodBase.GetCurrentMethod.Name _
                   , 0 _
                   , 0 _
                   , 0 _
                   , "" _
                   , ex.Message _
                   , "" _
                   , "" _
                   , "" _
                   )

            ' This is the error path shared by the handlers here: the exception is first written
            ' to the access log with the method name, then the same name and message are shown to
            ' the user.
            MessageBox.Show(Me _
                           , System.Reflection.MethodBase.GetCurrentMethod.Name _
                               & ":" & ex.Message _
                           , "FileBackup エラー" _
                           , MessageBoxButtons.OK _
                           , MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    '***************************************************
    ' 機能説明：「参照」ボタンクリックイベント
    ' 　　　　　（フォーム1）
    ' @param  obj; object
    ' @param  e; EventArgs
    ' @return なし
    '***************************************************
    Private Sub btnBrawseFolder_Click(ByVal sender As Object _
                                    , ByVal e As System.EventArgs) _
                                    Handles btnBrawseFolder.Click

        ' The dialog is created before Try so that the Finally block can dispose it on every exit,
        ' including the Exit Sub taken on cancel and the one in the error path.
        Dim dlg As New FolderBrowserDialog()
        ' Assigned only inside the loop. The code after the loop reads it only after Exit Do,
        ' which is reached only after a successful assignment.
        Dim selectedDrive As System.IO.DriveInfo

        Try

            With dlg
                '新規
                .ShowNewFolderButton = False
                .Description = "任意のフォルダを指定して下さい"
                ' Rooting the dialog at MyComputer lets the user browse every drive letter; the
                ' checks below then filter the choice.
                .RootFolder = System.Environment.SpecialFolder.MyComputer
                Do
                    ' Cleared before each showing, so cancelling after a rejected choice gives an
                    ' empty path instead of the previously rejected one.
                    .SelectedPath = ""
                    ' The DialogResult is not read. An empty SelectedPath is what signals that no
                    ' folder was chosen.
                    .ShowDialog(Me)

                    If .SelectedPath = "" Then
                        ' Leaving through Exit Sub still runs the Finally block, so the dialog is
                        ' disposed.
                        Exit Sub
                    End If

                    ' A path starting with two backslashes is a UNC share. Continue Do reopens the
                    ' dialog without running the drive checks below.
                    If .SelectedPath.Substring(0, 2) = "\\" Then

                        MessageBox.Show( _
                         Me, _
                         "ネットワークを選ぶことは出来ません。", _
                         "FileBackup 注意", _
                         MessageBoxButtons.OK, _
                         MessageBoxIcon.Exclamation)

                        ' Continue Do jumps back to the top of the loop, which clears the path and
                        ' shows the dialog again.
                        Continue Do
                    End If

                    'ドライブの選択されていないフォルダは選択できないようにする
                    Dim seldisk As String = System.IO.Path.GetPathRoot(.SelectedPath)
                    ' GetPathRoot reduces, for example, D:\Data\Work to D:\. DriveInfo then
                    ' reports that drive's name and type for the tests that follow.
                    selectedDrive = New System.IO.DriveInfo(seldisk)

                    Dim noDrive As String = ""

                    ' The drive names are compared in lower case, so A:\ is caught as well as a:\.
                    ' NoRootDirectory and CDRom types are refused in the same branch. None of the
                    ' refusing branches exits the loop, so after each message the dialog opens
                    ' again.
                    If selectedDrive.Name.ToLower = "a:\" Or _
                       selectedDrive.Name.ToLower = "b:\" Or _
                       selectedDrive.DriveType = IO.DriveType.NoRootDirectory Or _
                       selectedDrive.DriveType = IO.DriveType.CDRom Then
                        ' The branch only shows a message and does not leave the loop.
                        MessageBox.Show( _
                          Me, _
                          "フロッピードライブ/光学ディスクを選択することはできません。", _
                          "FileBackup 注意", _
                          MessageBoxButtons.OK, _
                          MessageBoxIcon.Exclamation)

                    ' Only exact, case-insensitive matches are refused here. With a SystemDrive of
                    ' C:, the root C:\ is refused, as are the Windows folder and the Program Files
                    ' folder themselves. A folder inside them does not equal any of the three
                    ' strings and passes this test.
                    ElseIf .SelectedPath.ToLower = System.Environment.GetEnvironmentVariable("SystemDrive").ToLower & "\" Or _
                    .SelectedPath.ToLower = System.Environment.GetEnvironmentVariable("windir").ToLower Or _
                    .SelectedPath.ToLower = System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles).ToLower Then

                        ' After the message, control falls through to Loop and the dialog is shown
                        ' again.
                        MessageBox.Show(Me _
                                       , "指定されたバックアップ元は許可されていません。" & vbCrLf & _
                                       "別のドライブまたはフォルダを選択してください。" _
                                       , "FileBackup 確認" _
                                       , MessageBoxButtons.OK _
                                       , MessageBoxIcon.Exclamation)

                    ElseIf selectedDrive.DriveType = System.IO.DriveType.Network Then

                        ' Mapped drive letters of the Network type are refused here. This
                        ' complements the earlier test on the raw path, which only catches paths
                        ' written as UNC.
                        MessageBox.Show( _
                            Me, _
                            "バックアップ元にネットワークドライブを選ぶことは出来ません。", _
                            "FileBackup 注意", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)

                    Else

                        ' Only a path that passed every test above leaves the loop.
                        Exit Do

                    End If

                Loop

                'ドライブの確認
                If selectedDrive.IsReady = True Then
                    ' A drive that reports IsReady False, such as a removable drive without media,
                    ' leaves the text box empty instead of holding the path.
                    Me.txtFolderPath.Text = .SelectedPath
                Else
                    Me.txtFolderPath.Text = ""
                End If

                ' Calls the Add handler directly with the same sender and arguments, so the chosen
                ' folder is added to TreeViewSelect without a separate click. With the empty text
                ' left by a drive that is not ready, that handler returns at once.
                btnAddFolder_Click(sender, e)

            End With

            '後処理
            dlg.Dispose()

        Catch ex As Exception
            'ログ設定
            _AccessLog.WriteLog( _
                   AccessLog.AccessLog.enmLogKind.ERR_LOG _
                   , Now _
                   , AccessLog.AccessLog.enmMessageLevel.ERR_LEVEL3 _
                   , Me.Name _
                   , System.Reflection.MethodBase.GetCurrentMethod.Name _
                   , 0 _
                   , 0 _
                   , 0 _
                   , "" _
                   , ex.Message _
                   , "" _
                   , "" _
                   , "" _
                   )

            MessageBox.Show(Me _
                           , System.Reflection.MethodBase.GetCurrentMethod.Name _
                               & ":" & ex.Message _
                           , "FileBackup エラー" _
                           , MessageBoxButtons.OK _
                           , MessageBoxIcon.Error)
            Exit Sub
        Finally
            ' Runs on every exit from the Try, including the cancel path and the error path.
            dlg.Dispose()
        End Try

    End Sub

    '***************************************************
    ' 機能説明：「追加」ボタンクリックイベント
    ' 　　　　　（フォーム1）
    ' @param  obj; object
    ' @param  e; EventArgs
    ' @return なし
    '***************************************************
    Private Sub btnAddFolder_Click(ByVal sender As Object _
                                 , ByVal e As System.EventArgs) _
                                 Handles btnAddFolder.Click

        ' Takes the path from txtFolderPath, rewrites a drive root, and hands the result to
        ' AddFolderNode with True as its third argument. btnBrawseFolder_Click also calls this
        ' method directly after a folder is chosen.
        Try

            ' Blank or whitespace-only input adds nothing and shows no message.
            If txtFolderPath.Text.Trim = "" Then
                Exit Sub
            End If

            'var設定
            Dim folderPath As String = Me.txtFolderPath.Text

            'フォルダ名に「:\」を含んでいるか?
            If folderPath.EndsWith(":\") Then
                '「:」に変換
                folderPath = folderPath.Replace(":\", ":")
            End If

            ' A drive root such as E:\ reaches this call as E:. A folder path such as E:\Backup
            ' keeps its form because it does not end with :\.
            AddFolderNode(Me.TreeViewSelect, folderPath, True)

        Catch ex As Exception
            'ログ設定
            _AccessLog.WriteLog( _
                   AccessLog.AccessLog.enmLogKind.ERR_LOG _
                   , Now _
                   , AccessLog.AccessLog.enmMessageLevel.ERR_LEVEL3 _
                   , Me.Name _
                   , System.Reflection.MethodBase.GetCurrentMethod.Name _
                   , 0 _
                   , 0 _
                   , 0 _
                   , "" _
                   , ex.Message _
                   , "" _
                   , "" _
                   , "" _
                   )

            MessageBox.Show(Me _
                           , System.Reflection.MethodBase.GetCurrentMethod.Name _
                               & ":" & ex.Message _
                           , "FileBackup エラー" _
                           , MessageBoxButtons.OK _
                           , MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    '***************************************************
    ' 機能説明：暗号化選択ボタンチェンジイベント
    ' 　　　　　（フォーム1）
    ' @param  obj; object
    ' @param  e; EventArgs
    ' @return なし
    '***************************************************
    Private Sub rdbEncryption_CheckedChanged(ByVal sender As Object _
                                           , ByVal e As System.EventArgs) _
                                           Handles rdbEncryption1.CheckedChanged _
                                           , rdbEncryption2.CheckedChanged

        Try

            ' Each Case tests both the sender and its Checked state. The event raised for the
            ' button being unchecked therefore matches no Case and changes nothing, so only the
            ' newly checked button drives the controls.
            Select Case True

                    '暗号化しない
                Case sender Is rdbEncryption1 And rdbEncryption1.Checked = True

                    ' Enabled and ReadOnly are switched together for both passphrase boxes, and
                    ' the two labels are greyed to match. The text already typed in the boxes is
                    ' left as it is.
                    txtPassphrase.Enabled = False
                    txtPassphrase.ReadOnly = True
                    txtReEnter.Enabled = False
                    txtReEnter.ReadOnly = True
                    Me.lblFix73.Enabled = False
                    lblFixAdd34.Enabled = False

                    '暗号化する
                Case sender Is rdbEncryption2 And rdbEncryption2.Checked = True

                    txtPassphrase.Enabled = True
                    txtPassphrase.ReadOnly = False
                    txtReEnter.Enabled = True
                    txtReEnter.ReadOnly = False
                    Me.lblFix73.Enabled = True
                    lblFixAdd34.Enabled = True

            End Select

        Catch ex As Exception
            'ログ設定
            _AccessLog.WriteLog( _
                   AccessLog.AccessLog.enmLogKind.ERR_LOG _
                   , Now _
                   , AccessLog.AccessLog.enmMessageLevel.ERR_LEVEL3 _
                   , Me.Name _
                   , System.Reflection.MethodBase.GetCurrentMethod.Name _
                   , 0 _
                   , 0 _
                   , 0 _
                   , "" _
                   , ex.Message _
                   , "" _
                   , "" _
                   , "" _
                   )

            MessageBox.Show(Me _
                           , System.Reflection.MethodBase.GetCurrentMethod.Name _
                               & ":" & ex.Message _
                           , "FileBackup エラー" _
                           , MessageBoxButtons.OK _
                           , MessageBoxIcon.Error)

        End Try

    End Sub

    '***************************************************
    ' 機能説明：コンボボックス世代数選択チェンジ
    ' 　　　　　（フォーム1）
    ' @param  obj; object
    ' @param  e; EventArgs
    ' @return なし
    '***************************************************
    Private Sub cmbGeneration_SelectedIndexChanged(ByVal sender As Object _
                                                 , ByVal e As System.EventArgs) _
                                                 Handles cmbGeneration.SelectedIndexChanged
        ' Index 0 hides and disables the generation count spinner together with lblFix82. Any
        ' other index, including -1 when nothing is selected, shows and enables them.
        Try

            'ローテーション:拡張世代
            If cmbGeneration.SelectedIndex = 0 Then

                ' Hiding the spinner does not reset its value.
                Me.numUpDwGeneration.Enabled = False
                Me.numUpDwGeneration.Visible = False
                lblFix82.Visible = False

            Else

                Me.numUpDwGeneration.Enabled = True
                Me.numUpDwGeneration.Visible = True
                Me.lblFix82.Visible = True

            End If

        Catch ex As Exception
            'ログ設定
            _AccessLog.WriteLog( _
                   AccessLog.AccessLog.enmLogKind.ERR_LOG _
                   , Now _
                   , AccessLog.AccessLog.enmMessageLevel.ERR_LEVEL3 _
                   , Me.Name _
                   , System.Reflection.MethodBase.GetCurrentMethod.Name _
                   , 0 _
                   , 0 _
                   , 0 _
                   , "" _
                   , ex.Message _
                   , "" _
                   , "" _
                   , "" _
                   )

            MessageBox.Show(Me _
                           , System.Reflection.MethodBase.GetCurrentMethod.Name _
                               & ":" & ex.Message _
                           , "FileBackup エラー" _
                           , MessageBoxButtons.OK _
                           , MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    '***************************************************
    ' 機能説明：「パスワードの変更をする/しない」ボタンクリックイベント
    ' 　　　　　（フォーム1）
    ' @param  obj; object
    ' @param  e; EventArgs
    ' @return なし
    '***************************************************
    Private Sub rdbUsePass_CheckedChanged(ByVal sender As Object _
                                        , ByVal e As System.EventArgs) _
                                        Handles rdbUsePass1.CheckedChanged _
                                        , rdbUsePass2.CheckedChanged

        Try

            ' Follows the same pattern as the encryption buttons: only the event of the newly
            ' checked button matches a Case. Option 1 greys the two new-password boxes and their
            ' labels, and option 2 enables them; their contents are kept either way.
            Select Case True

                    '変更をしない
                Case sender Is rdbUsePass1 And rdbUsePass1.Checked = True

                    lblFix51.Enabled = False
                    lblFix52.Enabled = False
                    Me.txtNewPassword.Enabled = False
                    Me.txtNewPasswordR.Enabled = False

                    '変更する
                Case sender Is rdbUsePass2 And rdbUsePass2.Checked = True

                    lblFix51.Enabled = True
                    lblFix52.Enabled = True
                    Me.txtNewPassword.Enabled = True
                    Me.txtNewPasswordR.Enabled = True

            End Select

        Catch ex As Exception
            'ログ設定
            _AccessLog.WriteLog( _
                   AccessLog.AccessLog.enmLogKind.ERR_LOG _
                   , Now _
                   , AccessLog.AccessLog.enmMessageLevel.ERR_LEVEL3 _
                   , Me.Name _
                   , System.Reflection.MethodBase.GetCurrentMethod.Name _
                   , 0 _
                   , 0 _
                   , 0 _
                   , "" _
                   , ex.Message _
                   , "" _
                   , "" _
                   , "" _
                   )

            MessageBox.Show(Me _
                           , System.Reflection.MethodBase.GetCurrentMethod.Name _
                               & ":" & ex.Message _
                           , "FileBackup エラー" _
                           , MessageBoxButtons.OK _
                           , MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    '***************************************************
    ' 機能説明：「別アカウントを使用する/しない」ボタンクリックイベント
    ' 　　　　　（フォーム1）
    ' @param  obj; object
    ' @param  e; EventArgs
    ' @return なし
    '***************************************************
    Private Sub rdbUseAccount_CheckedChanged(ByVal sender As Object _
                                           , ByVal e As System.EventArgs) _
                                           Handles rdbUseAccount1.CheckedChanged _
                                           , rdbUseAccount2.CheckedChanged

        Try

            ' Besides enabling or disabling the account fields, this handler ties into the
            ' login-test flag _isSettedAccount, which btnLoginTest_Click sets and
            ' txtAccount_TextChanged clears.
            Select Case True

                    '別アカウントなし
                Case sender Is rdbUseAccount1 And rdbUseAccount1.Checked = True

                    ' Disabling these fields does not clear their text. btnLoginTest is disabled
                    ' along with them, so the test button cannot be used while option 1 is
                    ' selected.
                    txtDomainName.Enabled = False
                    txtAccountName.Enabled = False
                    txtAccountPass.Enabled = False
                    btnLoginTest.Enabled = False

                    lblFix53.Enabled = False
                    lblFix54.Enabled = False

                    ' Turning the alternate account off discards the result of any earlier
                    ' successful login test.
                    _isSettedAccount = False

                Case sender Is rdbUseAccount2 And rdbUseAccount2.Checked = True

                    ' Choosing option 2 does not touch _isSettedAccount. The flag becomes True
                    ' only after btnLoginTest_Click succeeds with the current entries.
                    txtDomainName.Enabled = True
                    txtAccountName.Enabled = True
                    txtAccountPass.Enabled = True
                    btnLoginTest.Enabled = True

                    lblFix53.Enabled = True
                    lblFix54.Enabled = True

            End Select

        Catch ex As Exception
            'ログ設定
            _AccessLog.WriteLog( _
                   AccessLog.AccessLog.enmLogKind.ERR_LOG _
                   , Now _
                   , AccessLog.AccessLog.enmMessageLevel.ERR_LEVEL3 _
                   , Me.Name _
                   , System.Reflection.MethodBase.GetCurrentMethod.Name _
                   , 0 _
                   , 0 _
                   , 0 _
                   , "" _
                   , ex.Message _
                   , "" _
                   , "" _
                   , "" _
                   )

            MessageBox.Show(Me _
                           , System.Reflection.MethodBase.GetCurrentMethod.Name _
                               & ":" & ex.Message _
                           , "FileBackup エラー" _
                           , MessageBoxButtons.OK _
                           , MessageBoxIcon.Error)

        End Try
    End Sub

    '***************************************************
    ' 機能説明：「アカウント・問い合わせ先」チェンジイベント
    ' 　　　　　（フォーム1）
    ' @param  obj; object
    ' @param  e; EventArgs
    ' @return なし
    '***************************************************
    Private Sub txtAccount_TextChanged(ByVal sender As Object _
                                     , ByVal e As System.EventArgs) _
                                     Handles txtDomainName.TextChanged _
                                     , txtAccountName.TextChanged _
                                     , txtAccountPass.TextChanged
        'チェックフラグ変更
        _isSettedAccount = False

    End Sub

    '***************************************************
    ' 機能説明：「ログインテスト」クリックイベント
    ' 　　　　　（フォーム1）
    ' @param  obj; object
    ' @param  e; EventArgs
    ' @return なし
    '***************************************************
    Private Sub btnLoginTest_Click(ByVal sender As Object _
                                 , ByVal e As System.EventArgs) _
                                 Handles btnLoginTest.Click

        ' Checks that the account name and password are filled in, passes the domain, account and
        ' password to CommonFunc.CheckAnothoerAccount, and records a True result in
        ' _isSettedAccount.
        Dim result As Boolean = False

        ' The flag is cleared before anything else, so an early return, a failed test or an
        ' exception leaves it False.
        Try

            'チェックフラグ初期化
            _isSettedAccount = False


            ' The domain box is not checked, so an empty domain is passed to the check as it is.
            If Me.txtAccountName.Text = "" Then
                MessageBox.Show(Me _
                               , "アカウントを入力してください。" _
                               , "FileBackup 注意" _
                               , MessageBoxButtons.OK _
                               , MessageBoxIcon.Exclamation)

                ' Focus moves to the empty box before the handler returns.
                Me.txtAccountName.Focus()
                Exit Sub
            End If

            If Me.txtAccountPass.Text = "" Then
                MessageBox.Show(Me _
                               , "パスワードを入力してください。" _
                               , "FileBackup 注意" _
                               , MessageBoxButtons.OK _
                               , MessageBoxIcon.Exclamation)

                Me.txtAccountPass.Focus()
                Exit Sub
            End If

            'コモン呼び出し
            result = CommonFunc.CheckAnothoerAccount(Me.txtDomainName.Text _
                                         , Me.txtAccountName.Text _
                                         , Me.txtAccountPass.Text)

            If result = True Then
                'ログインテスト成功
                MessageBox.Show(Me _
                               , "ログインテスト成功しました。" _
                               , "FileBackup 情報" _
                               , MessageBoxButtons.OK _
                               , MessageBoxIcon.Information)

                ' This is the only line in this file that sets _isSettedAccount to True. Editing
                ' any of the three account boxes afterwards clears it again through
                ' txtAccount_TextChanged.
                _isSettedAccount = True

            Else
                'ログインテスト失敗
                MessageBox.Show(Me _
                               , "アカウントまたはパスワードを確認してください。" _
                               , "FileBackup 注意" _
                               , MessageBoxButtons.OK _
                               , MessageBoxIcon.Exclamation)

            End If

        Catch ex As Exception
            'ログ設定
            _AccessLog.WriteLog( _
                   AccessLog.AccessLog.enmLogKind.ERR_LOG _
                   , Now _
                   , AccessLog.AccessLog.enmMessageLevel.ERR_LEVEL3 _
                   , Me.Name _
                   , System.Reflection.MethodBase.GetCurrentMethod.Name _
                   , 0 _
                   , 0 _
                   , 0 _
                   , "" _
                   , ex.Message _
                   , "" _
                   , "" _
                   , "" _
                   )

            MessageBox.Show(Me _
                           , System.Reflection.MethodBase.GetCurrentMethod.Name _
                               & ":" & ex.Message _
                           , "FileBackup エラー" _
                           , MessageBoxButtons.OK _
                           , MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    '***************************************************
    ' 機能説明：ポート番号キー入力チェック
    ' 　　　　　（フォーム1）
    ' @param  obj; object
    ' @param  e; EventArgs
    ' @return なし
    '***************************************************
    Private Sub txtServerPort_KeyPress(ByVal sender As Object _
                                     , ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                                     Handles txtServerPort.KeyPress

        ' Runs for each typed character; setting Handled keeps the character out of the box.
        ' Digits pass, and so does backspace, so 8 is accepted while a, - or a space is dropped.
        ' Errors in this handler are only logged, with no message box.
        Try
            '押されたキーが 0～9でない場合はイベントをキャンセルする
            If (e.KeyChar < "0"c Or "9"c < e.KeyChar) _
                And e.KeyChar <> vbBack Then
                e.Handled = True
            End If
        Catch ex As Exception
            'ログ設定
            _AccessLog.WriteLog( _
                   AccessLog.AccessLog.enmLogKind.ERR_LOG _
                   , Now _
                   , AccessLog.AccessLog.enmMessageLevel.ERR_LEVEL3 _
                   , Me.Name _
                   , System.Reflection.MethodBase.GetCurrentMethod.Name _
                   , 0 _
                   , 0 _
                   , 0 _
                   , "" _
                   , ex.Message _
                   , "" _
                   , "" _
                   , "" _
                   )

        End Try
    End Sub

    '***************************************************
    ' 機能説明：「注意事項」ボタンクリックイベント
    ' 　　　　　（フォーム1）
    ' @param  obj; object
    ' @param  e; EventArgs
    ' @return なし
    '***************************************************
    Private Sub chkBoxUseSecurity_CheckedChanged(ByVal sender As Object _
                                               , ByVal e As System.EventArgs) _
                                               Handles chkBoxUseSecurity.CheckedChanged

        Try

            ' All five controls follow the checkbox directly, so unchecking it greys the user and
            ' password boxes and chkBoxAttestation together, while their contents are kept.
            Me.lblFix103.Enabled = Me.chkBoxUseSecurity.Checked
            Me.txtSecurityUser.Enabled = Me.chkBoxUseSecurity.Checked
            Me.txtSecurityPass.Enabled = Me.chkBoxUseSecurity.Checked
            Me.lblFix104.Enabled = Me.chkBoxUseSecurity.Checked
            Me.chkBoxAttestation.Enabled = Me.chkBoxUseSecurity.Checked

        Catch ex As Exception
            'ログ設定
            _AccessLog.WriteLog( _
                   AccessLog.AccessLog.enmLogKind.ERR_LOG _
                   , Now _
                   , AccessLog.AccessLog.enmMessageLevel.ERR_LEVEL3 _
                   , Me.Name _
                   , System.Reflection.MethodBase.GetCurrentMethod.Name _
                   , 0 _
                   , 0 _
                   , 0 _
                   , "" _
                   , ex.Message _
                   , "" _
                   , "" _
                   , "" _
                   )

            MessageBox.Show(Me _
                           , System.Reflection.MethodBase.GetCurrentMethod.Name _
                               & ":" & ex.Message _
                           , "FileBackup エラー" _
                           , MessageBoxButtons.OK _
                           , MessageBoxIcon.Error)
        End Try

    End Sub

    '***************************************************
    ' 機能説明：サーバー認証コンボボックスインデックス変更イベント
    ' 　　　　　（フォーム1）
    ' @param  obj; object
    ' @param  e; EventArgs
    ' @return なし
    '***************************************************
    Private Sub cmbSelAttestation_SelectedIndexChanged(ByVal sender As Object _
                                                     , ByVal e As System.EventArgs) _
                                                     Handles cmbSelAttestation.SelectedIndexChanged

        Try

            ' Index 0 and index 1 both set port 25, and index 2 sets 465. Any other index, such as
            ' -1, leaves the port text unchanged. Writing txtServerPort.Text raises its
            ' TextChanged when the text actually changes, which runs txtServer_TextChanged and
            ' clears all three mail test flags.
            Select Case Me.cmbSelAttestation.SelectedIndex

                    'なし
                Case 0

                    ' Because indexes 0 and 1 share port 25, switching between them when the text
                    ' is already 25 raises no TextChanged, and the mail flags are kept.
                    Me.txtServerPort.Text = "25"

                    'STARTTLSコマンド
                Case 1

                    Me.txtServerPort.Text = "25"

                    'SSL
                Case 2

                    Me.txtServerPort.Text = "465"

            End Select

        Catch ex As Exception

            'ログ設定
            _AccessLog.WriteLog( _
                   AccessLog.AccessLog.enmLogKind.ERR_LOG _
                   , Now _
                   , AccessLog.AccessLog.enmMessageLevel.ERR_LEVEL3 _
                   , Me.Name _
                   , System.Reflection.MethodBase.GetCurrentMethod.Name _
                   , 0 _
                   , 0 _
                   , 0 _
                   , "" _
                   , ex.Message _
                   , "" _
                   , "" _
                   , "" _
                   )
        End Try
    End Sub

    '***************************************************
    ' 機能説明：「送信テスト」クリックイベント
    ' 　　　　　（フォーム1）
    ' @param  obj; object
    ' @param  e; EventArgs
    ' @return なし
    '***************************************************
    Private Sub btnSendTest_Click(ByVal sender As Object _
                                , ByVal e As System.EventArgs) _
                                Handles btnSendTest1.Click _
                                    , btnSendTest2.Click _
                                    , btnSendTest3.Click

        ' Sends a test message to one of three recipients, chosen by which button was clicked, and
        ' stores whether the send succeeded in the matching slot of _isSettedMail: btnSendTest1
        ' goes to index 0, btnSendTest2 to index 1 and btnSendTest3 to index 2.
        Dim result As Boolean
        Dim txtRecipient As TextBox = Nothing

        Try
            ' CheckSMTPSettings receives the server, port and authentication controls. When it
            ' returns False, this handler returns without a message of its own.
            If CheckSMTPSettings(Me.txtServerName _
                                , Me.txtServerPort _
                                , Me.chkBoxUseSecurity _
                                , Me.txtSecurityUser _
                                , Me.txtSecurityPass) = False Then

                Exit Sub
            End If


            ' The sender address is compared with an empty string without trimming, unlike the
            ' recipient below, so a sender made only of spaces goes on to CheckMailAddress.
            If Me.txtAddrSend.Text = "" Then
                MessageBox.Show(Me _
                             , "送信者メールアドレスを入力してください。" _
                             , "FileBackup 警告" _
                             , MessageBoxButtons.OK _
                             , MessageBoxIcon.Error)
                Me.txtAddrSend.Focus()
                Exit Sub
            End If


            If CheckMailAddress(Me.txtAddrSend.Text) = False Then
                MessageBox.Show(Me _
                                        , "送信者メールアドレスを正しく入力してください。" _
                                        , "FileBackup 警告" _
                                        , MessageBoxButtons.OK _
                                        , MessageBoxIcon.Error)

                Me.txtAddrSend.Focus()
                Exit Sub
            End If


            ' txtRecipient starts as Nothing. For clicks on the three buttons wired to this
            ' handler, exactly one of these Cases assigns it.
            Select Case True

                Case sender Is btnSendTest1
                    txtRecipient = txtAddrRecv1

                Case sender Is btnSendTest2
                    txtRecipient = txtAddrRecv2

                Case sender Is btnSendTest3
                    txtRecipient = txtAddrRecv3

            End Select

            ' The recipient is trimmed before the empty test, so spaces alone count as empty.
            If txtRecipient.Text.Trim = "" Then
                MessageBox.Show(Me _
                             , "宛先メールアドレスを入力してください。" _
                             , "FileBackup 警告" _
                             , MessageBoxButtons.OK _
                             , MessageBoxIcon.Error)

                txtRecipient.Focus()
                Exit Sub
            End If


            ' The address is passed to CheckMailAddress untrimmed, even though the empty test
            ' above trimmed it.
            If CheckMailAddress(txtRecipient.Text) = False Then
                MessageBox.Show(Me _
                             , "宛先メールアドレスを正しく入力ください。" _
                             , "FileBackup 警告" _
                             , MessageBoxButtons.OK _
                             , MessageBoxIcon.Error)
                txtRecipient.Focus()
                Exit Sub
            End If


            ' CInt converts the port text. The attestation mode is passed as the raw combo index,
            ' the same 0, 1 or 2 that cmbSelAttestation_SelectedIndexChanged maps to ports 25, 25
            ' and 465.
            result = SendMail(Me.txtServerName.Text _
                            , CInt(Me.txtServerPort.Text) _
                            , Me.txtAddrSend.Text _
                            , txtRecipient.Text _
                            , Me.chkBoxUseSecurity.Checked _
                            , Me.txtSecurityUser.Text _
                            , Me.txtSecurityPass.Text _
                            , Me.chkBoxAttestation.Checked _
                            , Me.cmbSelAttestation.SelectedIndex)

            ' A failure shows a warning but does not return early, so the False result is still
            ' written to the flag below.
            If result = False Then
                MessageBox.Show(Me _
                             , "メール送信に失敗しました。" _
                             , "FileBackup 警告" _
                             , MessageBoxButtons.OK _
                             , MessageBoxIcon.Exclamation)

            End If

            ' Only a completed send attempt updates a flag. The early returns above leave the
            ' slot's previous value untouched.
            Select Case True

                Case sender Is btnSendTest1
                    _isSettedMail(0) = result

                Case sender Is btnSendTest2
                    _isSettedMail(1) = result

                Case sender Is btnSendTest3
                    _isSettedMail(2) = result

            End Select

        Catch ex As Exception
            'ログ設定
            _AccessLog.WriteLog( _
                   AccessLog.AccessLog.enmLogKind.ERR_LOG _
                   , Now _
                   , AccessLog.AccessLog.enmMessageLevel.ERR_LEVEL3 _
                   , Me.Name _
                   , System.Reflection.MethodBase.GetCurrentMethod.Name _
                   , 0 _
                   , 0 _
                   , 0 _
                   , "" _
                   , ex.Message _
                   , "" _
                   , "" _
                   , "" _
                   )

            MessageBox.Show(Me _
                           , System.Reflection.MethodBase.GetCurrentMethod.Name _
                               & ":" & ex.Message _
                           , "FileBackup エラー" _
                           , MessageBoxButtons.OK _
                           , MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    '***************************************************
    ' 機能説明：ラジオボタンクリックイベント
    ' 　　　　　（フォーム1）
    ' @param  obj; object
    ' @param  e; EventArgs
    ' @return なし
    '***************************************************
    Private Sub rdbMode_CheckedChanged(ByVal sender As Object _
                                     , ByVal e As System.EventArgs) _
                                     Handles rdbMode1.CheckedChanged _
                                     , rdbMode2.CheckedChanged

        Dim cnt As Integer      'ループカウンタ

        Try

            ' Switches between the normal mode and the simple setup mode and records the choice in
            ' _isModeNorm. As in the other radio handlers, only the event of the newly checked
            ' button matches a Case.
            Select Case True

                    '通常モード
                Case sender Is rdbMode1 And rdbMode1.Checked = True

                    'フラグに代入
                    _isModeNorm = True

                    ' Normal mode enables lblProgress06 to lblProgress10. rdbReport_CheckedChanged
                    ' also enables or disables lblProgress10, so the label's state depends on
                    ' which of the two handlers ran last.
                    lblProgress06.Enabled = True
                    lblProgress07.Enabled = True
                    lblProgress08.Enabled = True
                    lblProgress09.Enabled = True
                    lblProgress10.Enabled = True
                    lblMsg31.Enabled = True
                    Me.txtFolder.Enabled = True
                    Me.btnRefer.Enabled = True
                    grpBox3.Enabled = True

                    'かんたん設定
                Case sender Is rdbMode2 And rdbMode2.Checked = True

                    'フラグに代入
                    _isModeNorm = False

                    ' Simple mode greys the same set of controls, fills txtFolder from the drive
                    ' list, and then calls InitManagedPanel5 on TreeViewSelect with False.
                    lblProgress06.Enabled = False
                    lblProgress07.Enabled = False
                    lblProgress08.Enabled = False
                    lblProgress09.Enabled = False
                    lblProgress10.Enabled = False
                    lblMsg31.Enabled = False
                    Me.txtFolder.Enabled = False
                    Me.btnRefer.Enabled = False
                    grpBox3.Enabled = False

                    '初期化
                    If Not _DispDriveInfo Is Nothing Then
                        ' When _DispDriveInfo is Nothing, txtFolder keeps whatever text it already
                        ' had.
                        For cnt = 0 To _DispDriveInfo.Count - 1
                            ' The first checked entry wins. For example, if entries 1 and 3 are
                            ' checked, entry 1's GetLogicalDrive value is written and the loop
                            ' stops. If no entry is checked, the text is not changed.
                            If _DispDriveInfo.Item(cnt).Checked = True Then

                                '選択されているドライブを記録
                                Me.txtFolder.Text = _DispDriveInfo.Item(cnt).GetLogicalDrive
                                Exit For

                            End If
                        Next
                    End If

                    'フォルダの設定毎初期化(チェックフラグなし)
                    InitManagedPanel5(TreeViewSelect, False)

            End Select

        Catch ex As Exception
            'ログ設定
            _AccessLog.WriteLog( _
                   AccessLog.AccessLog.enmLogKind.ERR_LOG _
                   , Now _
                   , AccessLog.AccessLog.enmMessageLevel.ERR_LEVEL3 _
                   , Me.Name _
                   , System.Reflection.MethodBase.GetCurrentMethod.Name _
                   , 0 _
                   , 0 _
                   , 0 _
                   , "" _
                   , ex.Message _
                   , "" _
                   , "" _
                   , "" _
                   )

        End Try
    End Sub

    '***************************************************
    ' 機能説明：ドライブ名をUNCパスにする
    ' 　　　　　（フォーム1）
    ' @param  logicalDrive; 論理ドライブ名
    ' @return 成功ならUNCパス、失敗で論理名
    '***************************************************
    Private Function ChangeLogicalDriveToUNC(ByVal logicalDrive As String) As String

        ' Returns the UNC form of a mapped network drive and the input unchanged otherwise. For a
        ' network drive it asks CommonFunc.GetUNCPath, and when that returns True, the string then
        ' held in uncPath is returned. A local drive such as C:\, or a failed lookup, returns the
        ' argument as given. There is no Try block here, so an exception from the DriveInfo
        ' constructor, for example on a malformed drive name, reaches the caller.
        Dim driveInfo As New System.IO.DriveInfo(logicalDrive)
        ' Returned only when GetUNCPath reports success, so its empty starting value is never
        ' handed back.
        Dim uncPath As String = ""

        ' Local, removable and all other drive types skip the lookup.
        If driveInfo.DriveType = IO.DriveType.Network Then
            If CommonFunc.GetUNCPath(logicalDrive, uncPath) = True Then
                Return uncPath
            End If
        End If

        'DISK全体だったときや失敗時論理名を返す
        Return logicalDrive

    End Function

    '***************************************************
    ' 機能説明：「送信元メールアドレス」「宛先１」「宛先２」「宛先３」チェンジイベント
    ' 　　　　　（フォーム1）
    ' @param  obj; object
    ' @param  e; EventArgs
    ' @return なし
    '***************************************************
    Private Sub txtAddr_TextChanged(ByVal sender As Object _
                                  , ByVal e As System.EventArgs) _
                                  Handles txtAddrSend.TextChanged _
                                  , txtAddrRecv1.TextChanged _
                                  , txtAddrRecv2.TextChanged _
                                  , txtAddrRecv3.TextChanged

        Dim cnt As Integer

        Try

            ' Each address box clears only the test flags it can invalidate. Every send test uses
            ' the sender address, so changing it clears every slot of _isSettedMail. Changing
            ' recipient N clears only slot N-1; for example, typing in txtAddrRecv2 resets index
            ' 1.
            Select Case True

                Case sender Is txtAddrSend

                    'チェックフラグ初期化
                    For cnt = 0 To _isSettedMail.Length - 1
                        ' This loop covers the array's full length, while the three recipient
                        ' cases below use the fixed indexes 0, 1 and 2.
                        _isSettedMail(cnt) = False
                    Next

                Case sender Is txtAddrRecv1

                    'チェックフラグ初期化
                    _isSettedMail(0) = False

                Case sender Is txtAddrRecv2

                    'チェックフラグ初期化
                    _isSettedMail(1) = False

                Case sender Is txtAddrRecv3

                    'チェックフラグ初期化
                    _isSettedMail(2) = False

            End Select

        Catch ex As Exception
            'ログ設定
            _AccessLog.WriteLog( _
                   AccessLog.AccessLog.enmLogKind.ERR_LOG _
                   , Now _
                   , AccessLog.AccessLog.enmMessageLevel.ERR_LEVEL3 _
                   , Me.Name _
                   , System.Reflection.MethodBase.GetCurrentMethod.Name _
                   , 0 _
                   , 0 _
                   , 0 _
                   , "" _
                   , ex.Message _
                   , "" _
                   , "" _
                   , "" _
                   )
        End Try
    End Sub

    '***************************************************
    ' 機能説明：「サーバ/ポート」チェンジイベント
    ' 　　　　　（フォーム1）
    ' @param  obj; object
    ' @param  e; EventArgs
    ' @return なし
    '***************************************************
    Private Sub txtServer_TextChanged(ByVal sender As Object _
                                    , ByVal e As System.EventArgs) _
                                    Handles txtServerName.TextChanged _
                                    , txtServerPort.TextChanged

        ' Every send test uses the server name and port, so any change to either clears all three
        ' flags. This includes the port rewrite made by cmbSelAttestation_SelectedIndexChanged.
        ' Errors in this handler are only logged.
        Try

            'チェックフラグ初期化
            _isSettedMail(0) = False
            _isSettedMail(1) = False
            _isSettedMail(2) = False

        Catch ex As Exception
            'ログ設定
            _AccessLog.WriteLog( _
                   AccessLog.AccessLog.enmLogKind.ERR_LOG _
                   , Now _
                   , AccessLog.AccessLog.enmMessageLevel.ERR_LEVEL3 _
                   , Me.Name _
                   , System.Reflection.MethodBase.GetCurrentMethod.Name _
                   , 0 _
                   , 0 _
                   , 0 _
                   , "" _
                   , ex.Message _
                   , "" _
                   , "" _
                   , "" _
                   )
        End Try
    End Sub


#End Region


    ''' <summary>
    ''' Records whether mail reporting is switched off. Only the event for rdbReport3 becoming
    ''' checked sets _isNouseMail to True and greys lblProgress10. Every other event, including the
    ''' ones raised when rdbReport3 or another report button is unchecked, falls to Case Else,
    ''' clears the flag and enables the label. So unlike the other radio handlers in this file, the
    ''' unchecking events here also write state.
    ''' </summary>
    Private Sub rdbReport_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbReport1.CheckedChanged, rdbReport2.CheckedChanged, rdbReport3.CheckedChanged

        Try

            Select Case True

                ' AndAlso skips reading Checked when the sender is a different button, whereas the
                ' other handlers here use And, which evaluates both sides.
                Case sender Is rdbReport3 AndAlso rdbReport3.Checked = True

                    'フラグ設定
                    _isNouseMail = True
                    lblProgress10.Enabled = False


                Case Else

                    'フラグ設定
                    _isNouseMail = False
                    ' This shares lblProgress10 with rdbMode_CheckedChanged, which sets the
                    ' label's Enabled state without looking at _isNouseMail.
                    lblProgress10.Enabled = True

            End Select

        Catch ex As Exception
            'ログ設定
            _AccessLog.WriteLog( _
                   AccessLog.AccessLog.enmLogKind.ERR_LOG _
                   , Now _
                   , AccessLog.AccessLog.enmMessageLevel.ERR_LEVEL3 _
                   , Me.Name _
                   , System.Reflection.MethodBase.GetCurrentMethod.Name _
                   , 0 _
                   , 0 _
                   , 0 _
                   , "" _
                   , ex.Message _
                   , "" _
                   , "" _
                   , "" _
                   )

        End Try

    End Sub

End Class

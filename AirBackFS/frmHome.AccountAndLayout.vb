' Drives part of the home form: the choice between the user's own account and another account with
' a login test, saving or reverting the mail-report settings into an INI file, a timer that
' recolors test buttons, the sliding side menu, and building the backup and restore tabs. The test
' handlers set the shared flags _isSettedAccount and _isSettedMail, and tmrChgBtn_Tick only reads
' them. ChangeButtonLayout resets every menu button and sub-panel, opens the chosen panel and
' calls DispDelayBtnView to grow its sub-buttons. InitPanel2 and InitPanel4 rebuild their tab
' controls from the loaded settings, one tab per separate settings file.
Imports CommonVB.CommonFunc

Partial Public Class frmHome
    Inherits Form

    ''' <summary>
    ''' Both radio buttons share this handler, and a change fires it for the button being checked
    ''' and for the one being cleared. Each case therefore also requires that the sender is now
    ''' checked, so the cleared button's event matches no case and changes nothing.
    ''' </summary>
    Private Sub rdbUseAccount_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbUseAccount1.CheckedChanged, rdbUseAccount2.CheckedChanged
        Try


            Select Case True
                Case sender Is rdbUseAccount1 And rdbUseAccount1.Checked
                    'Use own count.
                    txtDomainName.Enabled = False
                    txtAccountName.Enabled = False
                    txtAccountPass.Enabled = False
                    ' Choosing the own account wipes any typed credentials and clears
                    ' _isSettedAccount, so an earlier successful login test stops counting and the
                    ' timer shows the login button as unset again.
                    txtDomainName.Text = ""
                    txtAccountName.Text = ""
                    txtAccountPass.Text = ""
                    btnLoginTest.Enabled = False
                    lblFix52.Enabled = False
                    lblFix53.Enabled = False
                    _isSettedAccount = False

                Case sender Is rdbUseAccount2 And rdbUseAccount2.Checked
                    'Use another account.
                    txtDomainName.Enabled = True
                    txtAccountName.Enabled = True
                    txtAccountPass.Enabled = True
                    btnLoginTest.Enabled = True
                    lblFix52.Enabled = True
                    lblFix53.Enabled = True

            End Select
        Catch exp As Exception
            ' Event handlers in this file log the error with the form and method name, show it in
            ' a message box and then swallow it, so the form stays open after a failure.
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Debug, Now, _
                                AccessLog.AccessLog.enmMessageLevel.err, Me.Name, _
                                System.Reflection.MethodBase.GetCurrentMethod.Name, _
                                0, 0, 0, _
                                "", exp.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & exp.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnLoginTest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoginTest.Click
        Try
            ' The flag is cleared before validation, so a missing field, a failed test or an
            ' exception all leave it False; only a True result from CheckAnothoerAccount sets it
            ' back.
            _isSettedAccount = False
            If txtAccountName.Text = "" Then
                MessageBox.Show(Me, "アカウントを入力してください。", "FileBackup 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtAccountName.Focus()
                Exit Sub
            End If
            If txtAccountPass.Text = "" Then
                MessageBox.Show(Me, "パスワードを入力してください。", "FileBackup 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtAccountPass.Focus()
                Exit Sub
            End If
            ' The domain text may be empty and is passed as is; only the account name and password
            ' are required by the checks above.
            If CheckAnothoerAccount(txtDomainName.Text, txtAccountName.Text, txtAccountPass.Text) Then
                MessageBox.Show(Me, "ログインテスト成功しました。", "FileBackup 情報", MessageBoxButtons.OK, MessageBoxIcon.Information)
                _isSettedAccount = True
            Else
                MessageBox.Show(Me, "アカウントまたはパスワードを確認してください。", _
                                "FileBackup 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch exp As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Debug, Now, _
                                AccessLog.AccessLog.enmMessageLevel.err, Me.Name, _
                                System.Reflection.MethodBase.GetCurrentMethod.Name, _
                                0, 0, 0, _
                                "", exp.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & exp.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' OK and Cancel share this handler. OK asks for confirmation, validates the send time, writes
    ''' every key of the Mail section and then notifies through frmStartup.SendWRF(0); Cancel
    ''' reloads the page through SetCommon3Data. Answering No or failing the time check exits before
    ''' _isOptionChanged(3) is reset, so the page still counts as changed.
    ''' </summary>
    Private Sub btnPanel7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPanel7OK.Click, btnPanel7Cancel.Click
        Dim strSettingsFolder As String
        Dim strSettingFile As String
        Dim passwd_enc() As Byte

        Try

            Select Case True
                Case sender Is btnPanel7OK
                    '設定値保存です。
                    If MessageBox.Show(Me, "適用しますか？", "FileBackup 確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                        Exit Sub
                    End If
                    ' Repaints the form after the confirmation dialog closes and before the INI
                    ' writes start.
                    Me.Refresh()

                    ' Hour and minute are joined and must form a valid time: 9 and 30 give "9:30"
                    ' and pass, 25 and 00 give "25:00" and fail. On failure nothing at all is
                    ' written.
                    If Not IsDate(cmbSendHH.Text & ":" & cmbSendMM.Text) Then
                        MsgBox("入力誤り")
                        Exit Sub
                    End If
                    '設定ファイル書き込み
                    strSettingsFolder = System.IO.Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "RI\" & System.IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath))
                    strSettingFile = System.IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath) & ".ini"
                    strSettingFile = System.IO.Path.Combine(strSettingsFolder, strSettingFile)

                    CommonVB.CommonFunc.WriteToIni(strSettingFile, "Mail", "ServerName", txtServerName.Text)
                    CommonVB.CommonFunc.WriteToIni(strSettingFile, "Mail", "ServerPort", txtServerPort.Text)
                    If chkBoxUseSecurity.Checked Then
                        CommonVB.CommonFunc.WriteToIni(strSettingFile, "Mail", "UseUserNameAndPasswd", "1")
                        CommonVB.CommonFunc.WriteToIni(strSettingFile, "Mail", "UserName", txtSecurityUser.Text)
                        'パスワード書き込み
                        If txtSecurityPass.Text.Length > 0 Then
                            ' The buffer holds one byte per password character; EzCrypt is given
                            ' the password and the buffer's first element, then the bytes are
                            ' decoded as ASCII and trailing NUL characters trimmed before the text
                            ' is stored.
                            ReDim passwd_enc(txtSecurityPass.Text.Length - 1)
                            CommonVB.CommonFunc.EzCrypt(txtSecurityPass.Text, passwd_enc(0))
                            CommonVB.CommonFunc.WriteToIni(strSettingFile, "Mail", "UserPass", System.Text.Encoding.ASCII.GetString(passwd_enc).TrimEnd(vbNullChar))
                        Else
                            ' With security on but an empty password, UserPass is written as an
                            ' empty string rather than left with an older value.
                            CommonVB.CommonFunc.WriteToIni(strSettingFile, "Mail", "UserPass", "")
                        End If
                    Else
                        ' With security off, the user name and password keys are blanked, so
                        ' credentials from an earlier save do not stay in the file.
                        CommonVB.CommonFunc.WriteToIni(strSettingFile, "Mail", "UseUserNameAndPasswd", "0")
                        CommonVB.CommonFunc.WriteToIni(strSettingFile, "Mail", "UserName", "")
                        CommonVB.CommonFunc.WriteToIni(strSettingFile, "Mail", "UserPass", "")
                    End If

                    If chkBoxAttestation.Checked Then
                        CommonVB.CommonFunc.WriteToIni(strSettingFile, "Mail", "UseProtectedAttestation", "1")
                    Else
                        CommonVB.CommonFunc.WriteToIni(strSettingFile, "Mail", "UseProtectedAttestation", "0")
                    End If
                    ' The selected index is stored as text; with no selection this is "-1".
                    CommonVB.CommonFunc.WriteToIni(strSettingFile, "Mail", "KindAttestation", _
                        cmbSelAttestation.SelectedIndex.ToString)
                    CommonVB.CommonFunc.WriteToIni(strSettingFile, "Mail", "FromAddr", txtAddrSend.Text)
                    CommonVB.CommonFunc.WriteToIni(strSettingFile, "Mail", "ToAddr1", txtAddrRecv1.Text)
                    CommonVB.CommonFunc.WriteToIni(strSettingFile, "Mail", "ToAddr2", txtAddrRecv2.Text)
                    CommonVB.CommonFunc.WriteToIni(strSettingFile, "Mail", "ToAddr3", txtAddrRecv3.Text)

                    ' The stored Level runs opposite to the button order: rdbReport1 writes 2,
                    ' rdbReport2 writes 1, rdbReport3 writes 0. If none is checked, the Level key
                    ' is not written and its old value stays.
                    Select Case True
                        Case rdbReport1.Checked
                            CommonVB.CommonFunc.WriteToIni(strSettingFile, "Mail", "Level", "2")
                        Case rdbReport2.Checked
                            CommonVB.CommonFunc.WriteToIni(strSettingFile, "Mail", "Level", "1")
                        Case rdbReport3.Checked
                            CommonVB.CommonFunc.WriteToIni(strSettingFile, "Mail", "Level", "0")
                    End Select
                    CommonVB.CommonFunc.WriteToIni(strSettingFile, "Mail", "Sendtime", cmbSendHH.Text & ":" & cmbSendMM.Text)
                    ' A failed SendWRF call is only logged; the settings are already in the file,
                    ' and the success entry below is still written.
                    If Not frmStartup.SendWRF(0) Then
                        _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Debug, Now, _
                                AccessLog.AccessLog.enmMessageLevel.err, Me.Name, _
                                System.Reflection.MethodBase.GetCurrentMethod.Name, _
                                0, 0, 0, _
                                "", "Agentとの通信に失敗")
                    End If
                    _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Debug, Now, _
                                AccessLog.AccessLog.enmMessageLevel.info, Me.Name, _
                            System.Reflection.MethodBase.GetCurrentMethod.Name, _
                                0, 0, 0, _
                                "", "オプション(メール送信設定)設定更新されました。")
                Case sender Is btnPanel7Cancel
                    '元に戻します。
                    SetCommon3Data()
            End Select
            ' Reached after a finished save or after Cancel, marking option page 3 as unchanged.
            _isOptionChanged(3) = False
        Catch exp As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Debug, Now, _
                                AccessLog.AccessLog.enmMessageLevel.err, Me.Name, _
                                System.Reflection.MethodBase.GetCurrentMethod.Name, _
                                0, 0, 0, _
                                "", exp.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & exp.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '動作中ボタンの色を 変える
    Private Sub tmrChgBtn_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrChgBtn.Tick
        Try
            ' Layout is suspended so that the four color changes are applied together. Each
            ' button's color follows a flag that only the test handlers set.
            Me.SuspendLayout()

            ChangeBtnBackColor(btnLoginTest, _isSettedAccount)
            ChangeBtnBackColor(btnSendTest1, _isSettedMail(0))
            ChangeBtnBackColor(btnSendTest2, _isSettedMail(1))
            ChangeBtnBackColor(btnSendTest3, _isSettedMail(2))

            Me.ResumeLayout()
        Catch exp As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Debug, Now, _
                                AccessLog.AccessLog.enmMessageLevel.err, Me.Name, _
                                System.Reflection.MethodBase.GetCurrentMethod.Name, _
                                0, 0, 0, _
                                "", exp.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & exp.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub chkBoxUseSecurity_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBoxUseSecurity.CheckedChanged
        Try
            ' All five controls follow the checkbox. Disabling them keeps their text; the save in
            ' btnPanel7_Click blanks the stored user and password instead.
            lblFix103.Enabled = chkBoxUseSecurity.Checked
            txtSecurityUser.Enabled = chkBoxUseSecurity.Checked
            txtSecurityPass.Enabled = chkBoxUseSecurity.Checked
            lblFix104.Enabled = chkBoxUseSecurity.Checked
            chkBoxAttestation.Enabled = chkBoxUseSecurity.Checked

        Catch exp As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Debug, Now, _
                                AccessLog.AccessLog.enmMessageLevel.err, Me.Name, _
                                System.Reflection.MethodBase.GetCurrentMethod.Name, _
                                0, 0, 0, _
                                "", exp.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & exp.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the side-menu panel for the chosen top button. Every button and panel is first reset
    ''' to its off look and its location from My.Settings, then the chosen panel is placed directly
    ''' under its button and the buttons after it are stacked below the panel with a 10-pixel gap.
    ''' For example, with btnBackup at Top 100 and Height 40, SplitContainerBackup gets Top 140; if
    ''' the panel is 200 high, btnRestore moves to 350 and each later button sits at the previous
    ''' Top plus its Height.
    ''' </summary>
    Private Sub ChangeButtonLayout(ByVal btnTmp As Button)
        Dim btnWork() As Button
        Try
            btnWork = Nothing
            '全ボタンをOFF形式にする。
            btnHome.BackgroundImage = My.Resources.smenu_off_01
            btnBackup.BackgroundImage = My.Resources.smenu_off_03
            btnRestore.BackgroundImage = My.Resources.smenu_off_11
            btnOption.BackgroundImage = My.Resources.smenu_off_13
            btnLog.BackgroundImage = My.Resources.smenu_off_15
            btnSupport.BackgroundImage = My.Resources.smenu_off_17
            '元ボタンの位置を戻す。
            btnHome.Location = My.Settings.LocationBtnHome
            btnBackup.Location = My.Settings.LocationBtnBackup
            btnRestore.Location = My.Settings.LocationBtnRestore
            btnOption.Location = My.Settings.LocationBtnOption
            btnLog.Location = My.Settings.LocationBtnLog
            btnSupport.Location = My.Settings.LocationBtnSupport
            '子ボタンは全てOFF形式にする。
            btnWelcome.BackColor = Color.WhiteSmoke
            btnSetBackup1.BackColor = Color.WhiteSmoke
            btnRestoreAndDel.BackColor = Color.WhiteSmoke
            btnSetCommon1.BackColor = Color.WhiteSmoke
            btnSetCommon2.BackColor = Color.WhiteSmoke
            btnSetCommon3.BackColor = Color.WhiteSmoke
            btnLogKind1.BackColor = Color.WhiteSmoke
            btnLogKind2.BackColor = Color.WhiteSmoke
            btnLogKind3.BackColor = Color.WhiteSmoke
            '終了後は戻されてしまうので、ここで設定
            SplitContainerWelcome.Location = My.Settings.LocationSplitContainerWelcome
            SplitContainerBackup.Location = My.Settings.LocationSplitContainerBackup
            SplitContainerRestore.Location = My.Settings.LocationSplitContainerRestore
            SplitContainerCommon1.Location = My.Settings.LocationSplitContainerCommon
            SplitContainerLog.Location = My.Settings.LocationSplitContainerLog

            '全子画面は見せない。
            ChgEnabledAndVisible(SplitContainerWelcome, False)
            ChgEnabledAndVisible(SplitContainerBackup, False)
            ChgEnabledAndVisible(SplitContainerRestore, False)
            ChgEnabledAndVisible(SplitContainerCommon1, False)
            ChgEnabledAndVisible(SplitContainerLog, False)

            Select Case True
                Case btnTmp Is btnHome
                    btnHome.BackgroundImage = My.Resources.smenu_now_01
                    ChgEnabledAndVisible(SplitContainerWelcome, True)
                    ' Home is the only case that moves btnBackup, because its panel opens above
                    ' every other menu button.
                    SplitContainerWelcome.Top = btnHome.Top + btnHome.Height
                    btnBackup.Top = SplitContainerWelcome.Top + SplitContainerWelcome.Height + 10
                    btnRestore.Top = btnBackup.Top + btnBackup.Height
                    btnOption.Top = btnRestore.Top + btnRestore.Height
                    btnLog.Top = btnOption.Top + btnOption.Height
                    btnSupport.Top = btnLog.Top + btnLog.Height
                    btnWelcome.BackColor = Color.Gold
                    'btnWelcome〜btnSupportまでが移動する必要があり、移動後btnWelcomeが表示される。
                    ReDim btnWork(0)
                    btnWork(0) = btnWelcome
                    DispDelayBtnView(btnWork)
                Case btnTmp Is btnBackup
                    btnBackup.BackgroundImage = My.Resources.smenu_now_03
                    ChgEnabledAndVisible(SplitContainerBackup, True)
                    SplitContainerBackup.Top = btnBackup.Top + btnBackup.Height
                    btnRestore.Top = SplitContainerBackup.Top + SplitContainerBackup.Height + 10
                    btnOption.Top = btnRestore.Top + btnRestore.Height
                    btnLog.Top = btnOption.Top + btnOption.Height
                    btnSupport.Top = btnLog.Top + btnLog.Height
                    btnSetBackup1.BackColor = Color.Gold
                    '移動後btnSetBackup1が表示される。
                    ReDim btnWork(0)
                    btnWork(0) = btnSetBackup1
                    DispDelayBtnView(btnWork)

                Case btnTmp Is btnRestore
                    btnRestore.BackgroundImage = My.Resources.smenu_now_11
                    ChgEnabledAndVisible(SplitContainerRestore, True)
                    SplitContainerRestore.Top = btnRestore.Top + btnRestore.Height
                    btnOption.Top = SplitContainerRestore.Top + SplitContainerRestore.Height + 10
                    btnLog.Top = btnOption.Top + btnOption.Height
                    btnSupport.Top = btnLog.Top + btnLog.Height
                    btnRestoreAndDel.BackColor = Color.Gold
                    '移動後btnRestoreAndDelが表示される。
                    ReDim btnWork(0)
                    btnWork(0) = btnRestoreAndDel
                    DispDelayBtnView(btnWork)

                Case btnTmp Is btnOption
                    btnOption.BackgroundImage = My.Resources.smenu_now_13
                    ChgEnabledAndVisible(SplitContainerCommon1, True)
                    SplitContainerCommon1.Top = btnOption.Top + btnOption.Height
                    btnLog.Top = SplitContainerCommon1.Top + SplitContainerCommon1.Height + 10
                    btnSupport.Top = btnLog.Top + btnLog.Height
                    btnSetCommon1.BackColor = Color.Gold
                    'btnSetCommon1〜btnSetCommon3までが移動する必要があり、移動後btnSetCommon1が表示される。
                    ReDim btnWork(2)
                    btnWork(0) = btnSetCommon1
                    btnWork(1) = btnSetCommon2
                    btnWork(2) = btnSetCommon3
                    DispDelayBtnView(btnWork)

                Case btnTmp Is btnLog
                    btnLog.BackgroundImage = My.Resources.smenu_now_15
                    ChgEnabledAndVisible(SplitContainerLog, True)
                    SplitContainerLog.Top = btnLog.Top + btnLog.Height
                    btnSupport.Top = SplitContainerLog.Top + SplitContainerLog.Height + 10
                    btnLogKind1.BackColor = Color.Gold
                    'btnLogKind1〜btnLogKind3までが移動する必要があり、移動後btnLogKind1が表示される。
                    ReDim btnWork(2)
                    btnWork(0) = btnLogKind1
                    btnWork(1) = btnLogKind2
                    btnWork(2) = btnLogKind3
                    DispDelayBtnView(btnWork)

                ' Support and Close are only highlighted: no panel opens, and the buttons below
                ' stay at their saved locations.
                Case btnTmp Is btnSupport
                    btnSupport.BackgroundImage = My.Resources.smenu_now_17
                    btnSupport.BackColor = Color.Gold

                Case btnTmp Is btnClose
                    btnClose.BackColor = Color.Gold

            End Select

        Catch exp As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Debug, Now, _
                                AccessLog.AccessLog.enmMessageLevel.err, Me.Name, _
                                System.Reflection.MethodBase.GetCurrentMethod.Name, _
                                0, 0, 0, _
                                "", exp.Message)
            ' Helpers do not show a message box; they log and rethrow an ApplicationException
            ' whose text starts with the method name, so the caller's handler shows something like
            ' "ChangeButtonLayout:" followed by the original message.
            Throw New System.ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & exp.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Animates buttons by growing them from zero height one pixel at a time, pumping messages
    ''' after each step so each step is painted. Buttons grow one after another in array order, top
    ''' to bottom. With three buttons of height 30 that makes 90 separate one-pixel steps.
    ''' </summary>
    Private Sub DispDelayBtnView(ByVal Buttons() As Button)
        Dim intBtnHei As Integer
        Dim i As Integer, j As Integer, k As Integer

        Try
            ' Nothing or an empty array returns without changing any button.
            If Buttons Is Nothing OrElse Buttons.Length = 0 Then Exit Sub

            ' Every button is grown to the first button's height, so the buttons passed together
            ' are expected to share one height.
            intBtnHei = Buttons(0).Height
            'フォーマットを解除(ボタン表示が行われない場合があるため）
            For i = 0 To UBound(Buttons)
                Buttons(i).Dock = DockStyle.None
            Next i
            '下記ロジックで表示するため、0にして、見せない状態にしておく。
            For i = 0 To UBound(Buttons)
                Buttons(i).Height = 0
            Next i
            ' Lets the zero-height state paint before the growth starts.
            System.Windows.Forms.Application.DoEvents()

            '全ボタンの高さを+1ずつしていく。(全部が上に移動した方がよいため）
            For i = 0 To UBound(Buttons)
                For j = 1 To intBtnHei
                    Buttons(i).Height += 1
                    System.Windows.Forms.Application.DoEvents()
                Next j
                ' Sets the exact target height again after the loop.
                Buttons(i).Height = intBtnHei
            Next i

            'フォーマットがDOCKになっているとうまく表示されないため、フォーマットを戻す。
            For k = 0 To UBound(Buttons)
                ' Docking is switched off during the growth and restored afterwards, because the
                ' existing comments note that docked buttons do not show the animation properly.
                Buttons(k).Dock = DockStyle.Fill
            Next k
            '描画しておく。
            Me.Refresh()

        Catch exp As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Debug, Now, _
                                AccessLog.AccessLog.enmMessageLevel.err, Me.Name, _
                                System.Reflection.MethodBase.GetCurrentMethod.Name, _
                                0, 0, 0, _
                                "", exp.Message)
            Throw New System.ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & exp.Message)
        End Try
    End Sub

    Private Sub ChgEnabledAndVisible(ByVal ControlTmp As Control, ByVal IsTrue As Boolean)
        Try
            ' Enabled and Visible always change together, so a hidden panel cannot keep focus or
            ' react to input.
            ControlTmp.Enabled = IsTrue
            ControlTmp.Visible = IsTrue

        Catch exp As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Debug, Now, _
                                AccessLog.AccessLog.enmMessageLevel.err, Me.Name, _
                                System.Reflection.MethodBase.GetCurrentMethod.Name, _
                                0, 0, 0, _
                                "", exp.Message)
            Throw New System.ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & exp.Message)
        End Try

    End Sub

	''' <summary>
	''' Rebuilds the backup tabs. TabBackup is cleared and _tabDelete replaced with a new
	''' TabControl. Four global options are taken from the first setting found, then one tab with a
	''' SettingBackup control is made for each tSeparateFile entry. Entries whose settings all have
	''' DoAct Delete, or which have no settings, go into _tabDelete; all others go into TabBackup.
	''' </summary>
	Private Sub InitPanel2(ByVal SettingMainForBk As ReadWriteSettingFiles.ReadWriteSettingFiles.typSettingMain, ByVal SettingsSeparateForBk() As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateSettings)
		Dim TabTmp As TabPage
		Dim SettingBackupTmp As SettingBackup.SettingBackup
		Dim intCnt As Integer
		Dim intCnt2 As Integer
		Dim blnDeleteOnly As Boolean
		Dim intCntDelete As Integer
		Try
			TabBackup.SuspendLayout()
			TabBackup.TabPages.Clear()
			_tabDelete = New TabControl
			_tabDelete.TabPages.Clear()
			' With Nothing the method returns after clearing both tab controls; the Finally block
			' still resumes layout.
			If SettingsSeparateForBk Is Nothing Then
				Exit Sub
			End If

			'設定取得
			For intCnt = 0 To SettingsSeparateForBk.Length - 1
				If SettingsSeparateForBk(intCnt).tSetting.Count > 0 Then
					For intCnt2 = 0 To SettingsSeparateForBk(intCnt).tSetting.Count - 1
						_backupSpeed = SettingsSeparateForBk(intCnt).tSetting(intCnt2).BackupSpeed
						_autoCompleter = SettingsSeparateForBk(intCnt).tSetting(intCnt2).AutoCompleter
						If SettingsSeparateForBk(intCnt).tSetting(intCnt2).TimeStampFAT = 0 Then
							_timeStampFAT = False
						Else
							_timeStampFAT = True
						End If
						If SettingsSeparateForBk(intCnt).tSetting(intCnt2).DriveLetter = 0 Then
							_driveLetter = False
						Else
							_driveLetter = True
						End If
						Exit For
					Next intCnt2
					Exit For
				End If
			Next intCnt


			If SettingsSeparateForBk Is Nothing OrElse _
			SettingsSeparateForBk.Length = 0 Then Exit Sub
			' Both arrays are read with the same index, so SettingsSeparateForBk must have at
			' least as many entries as tSeparateFile and in the same order.
			For intCnt = 0 To SettingMainForBk.tSeparateFile.Count - 1
				'基本は、バックアップ設定なので Tab に入れていく・・（バックアップが全て「使用しない」となっている場合は削除用として、Tabを別に配置する。）
				blnDeleteOnly = True
				'バックアップが全て「使用しない」となっている場合は削除用、それ以外は通常
				For intCntDelete = 0 To SettingsSeparateForBk(intCnt).tSetting.Count - 1
					' One setting with any action other than Delete makes the whole entry a normal
					' backup tab. Settings Delete and Delete give a delete-only entry; Delete and
					' any other action give a normal one.
					If SettingsSeparateForBk(intCnt).tSetting(intCntDelete).DoAct <> ReadWriteSettingFiles.ReadWriteSettingFiles.enmActMode.Delete Then
						blnDeleteOnly = False
						Exit For
					End If
				Next intCntDelete
				' An entry with no settings at all is placed with the delete-only tabs.
				If SettingsSeparateForBk(intCnt).tSetting.Count = 0 Then
					blnDeleteOnly = True
				End If

				TabTmp = New System.Windows.Forms.TabPage(SettingMainForBk.tSeparateFile(intCnt).BackupToFolder)
				SettingBackupTmp = New SettingBackup.SettingBackup
				' Every tab gets the same four option values read above, not values from its own
				' entry.
				SettingBackupTmp.Init(_SetPath, SettingMainForBk.tSeparateFile(intCnt).BackupToFolder, SettingMainForBk, SettingsSeparateForBk(intCnt), _AccessLog, False, _backupSpeed, _autoCompleter, _timeStampFAT, _driveLetter)
				SettingBackupTmp.Parent = TabTmp
				SettingBackupTmp.Left = 5
				SettingBackupTmp.Top = 5
				If blnDeleteOnly Then
					_tabDelete.TabPages.Add(TabTmp)
				Else
					TabBackup.TabPages.Add(TabTmp)
				End If
			Next intCnt

		Catch exp As Exception
			_AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Debug, Now, _
								AccessLog.AccessLog.enmMessageLevel.err, Me.Name, _
								System.Reflection.MethodBase.GetCurrentMethod.Name, _
								0, 0, 0, _
								"", exp.Message)
			Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & exp.Message)

		Finally
			' Layout is resumed even after the early exit or an exception.
			TabBackup.ResumeLayout()
		End Try
	End Sub

	''' <summary>
	''' Rebuilds the restore tabs: any existing restore tabs are removed, the daily password is
	''' fetched once, then one SettingRestore control is made per tSeparateFile entry and given that
	''' entry's index and the matching _SettingsSeparate element.
	''' </summary>
	Private Sub InitPanel4()
		Dim TabTmp As TabPage
		Dim passForOneDay As String
		Dim tablist As TabPage
		Dim intCnt As Integer

		Try
			'タブリセット
			For Each tablist In TabRestore.TabPages
				TabRestore.TabPages.Remove(tablist)
			Next tablist

			'日替わりパスワード取得
			passForOneDay = UserControlSupport.GetOneDayPassword()

			For intCnt = 0 To _SettingMain.tSeparateFile.Count - 1
				TabTmp = New System.Windows.Forms.TabPage(_SettingMain.tSeparateFile(intCnt).BackupToFolder)
				' _SettingRestore is replaced on each pass, so after the loop it refers to the
				' control on the last tab.
				_SettingRestore = New SettingRestore.SettingRestore
				_SettingRestore.Init(SettingRestore.SettingRestore.enmModeRestore.Restore, _SetPath, _LogPath, _
									_SettingMain.tSeparateFile(intCnt).BackupToFolder, _SettingMain, intCnt, _
									_SettingsSeparate(intCnt), _AccessLog, UserControlSupport.Lkey, passForOneDay)
				_SettingRestore.Parent = TabTmp
				_SettingRestore.Left = 5
				_SettingRestore.Top = 5
				TabRestore.TabPages.Add(TabTmp)
			Next intCnt

		Catch exp As Exception
			_AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Debug, Now, _
								AccessLog.AccessLog.enmMessageLevel.err, Me.Name, _
								System.Reflection.MethodBase.GetCurrentMethod.Name, _
								0, 0, 0, _
								"", exp.Message)
			Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & exp.Message)
		End Try
	End Sub

End Class

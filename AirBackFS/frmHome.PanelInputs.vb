Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Text
Imports AccessLog.AccessLog
Imports CommonVB.CommonFunc
Imports CommonVB
Imports Microsoft.Win32
Imports ReadWriteSettingFiles.ReadWriteSettingFiles
Imports SettingBackup
Imports SettingRestore

Partial Public Class frmHome
	Inherits System.Windows.Forms.Form

#Region "終了"
#Region "オプション"
#Region "基本"
	''' <summary>
	''' Lets the user pick the log folder. The chosen path goes into txtSaveLogPath, and that
	''' TextChanged marks the general option group as changed; it is written out only when the
	''' general panel is applied.
	''' </summary>
	Private Sub btnOpenFolderForLog_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOpenFolderForLog.Click
		Try
			Dim xFolderBrowserDlg As New FolderBrowserDialog
			'ダイアログの説明を設定する
			xFolderBrowserDlg.Description = "ログフォルダを指定してください。"
			xFolderBrowserDlg.RootFolder = Environment.SpecialFolder.MyComputer
			If (xFolderBrowserDlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK) Then
				txtSaveLogPath.Text = xFolderBrowserDlg.SelectedPath
			End If

			xFolderBrowserDlg.Dispose()
		Catch ex As Exception
			' Every handler in this file logs a caught error to the system log at fatal level and
			' then shows it prefixed with the method name.
			_AccessLog.WriteLog(enmLogKind.sysKind, Now, enmMessageLevel.fatal, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
			MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' Serves three buttons on the general options panel. OK copies the controls into _SettingMain
	''' and each per-drive setting, writes the ini keys, the per-drive media settings and the main
	''' settings file, then notifies frmStartup. Cancel reloads the panel from stored data, and the
	''' proxy button edits the proxy settings.
	''' </summary>
	Private Sub btnOnPanel5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPanel5OK.Click, btnPanel5Cancel.Click, btnSetProxy.Click
		Try
			Select Case True
				Case sender Is btnPanel5OK
					If (MessageBox.Show(Me, "適用しますか？", "FileBackup 確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No) Then
						Exit Sub
					End If
					Refresh()

					_SettingMain.IsRejectHideFile = chkBoxRejectHide.Checked
					_SettingMain.IsOneGeneration = rdbGeneration1.Checked
					_LogPath = txtSaveLogPath.Text
					_SettingMain.SaveLogInterval = nudSaveInterval.Value

					' The reject list is rebuilt from ListBoxExt, so it ends up matching the list
					' box exactly; an empty list box leaves it empty.
					_SettingMain.RejectFileName.Clear()
					For i As Integer = 0 To ListBoxExt.Items.Count - 1
						_SettingMain.RejectFileName.Add(ListBoxExt.Items(i).ToString)
					Next i

					' The logger is pointed at the new log path before any file is written, so the
					' later log entries in this method go to the new location.
					_AccessLog.ChgLogPath = _LogPath

					Dim xTmpSettings As New ReadWriteSettingFiles.ReadWriteSettingFiles.typSetting

					' These shared fields hold the panel values before they are copied into every
					' per-drive setting below.
					_backupSpeed = TrackBarSpeed.Value
					_autoCompleter = TrackBarAutoCompleter.Value
					_timeStampFAT = chkBoxTimeStampFAT.Checked
					_driveLetter = chkBoxDriveLetter.Checked

					' Each entry of each drive is replaced by a changed copy rather than edited in
					' place. For example, two drives with three entries each give six copies, each
					' carrying the same speed, completer, FAT timestamp and drive letter values.
					If _SettingsSeparate IsNot Nothing Then
						'処理速度を設定する
						For iMD As Integer = 0 To _SettingsSeparate.Length - 1
							'ドライブの数だけループ
							For iSt As Integer = 0 To _SettingsSeparate(iMD).tSetting.Count - 1
								'バックアップ、判定数だけループ
								xTmpSettings = _SettingsSeparate(iMD).tSetting(iSt).CloneCopy()

								xTmpSettings.SetBackupSpeed(_backupSpeed)
								xTmpSettings.SetAutoCompleter(_autoCompleter)
								xTmpSettings.SetTimeStampFAT(_timeStampFAT)
								xTmpSettings.SetDriveLetter(_driveLetter)

								_SettingsSeparate(iMD).tSetting(iSt) = xTmpSettings.CloneCopy
							Next
						Next iMD
					End If

					' The ini sits under the common application data folder, in RI\<executable
					' name>, and has that name plus ".ini". For an executable named App.exe the
					' file is ...\RI\App\App.ini.
					Dim xSettingPath As String = IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData), "RI" & "\" & System.IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath))
					Dim xIniSetPath As String = IO.Path.Combine(xSettingPath, System.IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath) & ".ini")

					_LogLv = TrackBarLv.Value
					'Ini書き出し
					WriteToIni(xIniSetPath, "Folder", "Log", _LogPath)
					WriteToIni(xIniSetPath, "Folder", "Temp", _TmpPath)
					WriteToIni(xIniSetPath, "Logging", "Level", _LogLv.ToString)

					' xMedia is shared by every WriteMediaSettings call and then handed to Write,
					' so it holds what all drives added.
					Dim xMedia As New List(Of String)
					Dim xMessage As String = ""
					' The drive count comes from _SettingMain.tSeparateFile. If any drive fails,
					' the method logs the message and returns at once, so the main file is not
					' written, frmStartup is not notified and slot 0 of _isOptionChanged stays
					' set.
					For iMD As Integer = 0 To _SettingMain.tSeparateFile.Count - 1
						'ドライブの数だけループ
						If _RdWrSettingFiles.WriteMediaSettings(iMD, _SettingMain, _SettingsSeparate, "LB\$AFS", xMedia, False, xMessage) = False Then
							_AccessLog.WriteLog(enmLogKind.sysKind, Now, enmMessageLevel.fatal, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", xMessage, "", "", "")
							Exit Sub
						End If
					Next

					' Reached only after every drive's media settings were written.
					_RdWrSettingFiles.Write(_SetPath, True, _SettingMain, _SettingsSeparate, -1, xMedia)

					' A failed notice is only logged. The files stay written and the changed flag
					' is still cleared below.
					If frmStartup.SendWRF(0) = False Then
						_AccessLog.WriteLog(enmLogKind.sysKind, Now, enmMessageLevel.fatal, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", "Agentとの通信に失敗", "", "", "")
					End If

					_AccessLog.WriteLog(enmLogKind.sysKind, Now, enmMessageLevel.info, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", "オプション(共通設定)設定適用されました。", "", "", "")

				' Reloads the panel from stored data. Any change events this raises set the flag
				' before it is cleared at the end of the method.
				Case sender Is btnPanel5Cancel
					SetCommon1Data()
					SetCommon2Data()
					SetCommon3Data()

				Case sender Is btnSetProxy
					Dim xProxyUser As String = ""
					Dim xProxyPass As String = ""
					Dim xProxyHost As String = ""
					Dim xUseIESetting As Boolean = False

					' The current proxy values are read from My.Settings into locals and passed to
					' the dialog. They are saved back only when the dialog returns True.
					GetSettingProxy(My.Settings, xProxyUser, xProxyPass, xProxyHost, xUseIESetting)

					If (UserControlSupport.SetProxy(Me, xProxyUser, xProxyPass, xProxyHost, xUseIESetting)) Then
						SaveSettingProxy(xProxyUser, xProxyPass, xProxyHost, xUseIESetting, My.Settings)
					End If
			End Select
			' Runs after whichever branch was taken, so the general group counts as unchanged even
			' though the controls' own events set the flag. A No answer or a drive write failure
			' leaves through Exit Sub and skips this.
			_isOptionChanged(0) = False
		Catch ex As Exception
			_AccessLog.WriteLog(enmLogKind.sysKind, Now, enmMessageLevel.fatal, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
			MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

#End Region

#Region "セキュリティ"
	''' <summary>
	''' Changes the security password. The old password must hash to the value stored in the
	''' registry, the new one must match its confirmation, and the user must confirm. The hash of
	''' the new password is then stored.
	''' </summary>
	Private Sub btnPanel61OK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPanel61OK.Click
		Try
			Dim xImageKey As String = ""
			' Opened read-only, because only the stored hash is read here.
			Dim xRegKey1 As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\RI\RX77C-111", False)
			If xRegKey1 IsNot Nothing Then
				xImageKey = CType(xRegKey1.GetValue("PW", ""), String)
				xRegKey1.Close()
			End If

			' With no stored value, the stored hash is treated as CalcMD5 of an empty password. In
			' that case an empty old password box passes the check.
			If xImageKey = "" Then
				xImageKey = CalcMD5("")
			End If

			Dim xCalcMD5 As String = CalcMD5(txtOldPassword.Text)
			If xImageKey <> xCalcMD5 Then
				MessageBox.Show(Me, "セキュリティパスワードが一致しません。", "FileBackup 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				Exit Sub
			End If

			If txtNewPassword.Text <> txtNewPasswordR.Text Then
				MessageBox.Show(Me, "新しいパスワードと確認用パスワードが一致しません。", "FileBackup 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				Exit Sub
			End If

			If (MessageBox.Show(Me, "適用しますか？", "FileBackup 確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No) Then
				Exit Sub
			End If
			Refresh()

			' Empty new and confirm boxes are accepted, which stores the hash of an empty
			' password, matching the default above.
			Dim xHash As String = CalcMD5(txtNewPassword.Text)
			' CreateSubKey opens the key for writing and creates it if it does not exist yet.
			Dim xRegKey2 As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\RI\RX77C-111")
			If xRegKey2 IsNot Nothing Then
				xRegKey2.SetValue("PW", xHash)
				xRegKey2.Close()
			End If

			' Clearing the boxes raises TextChanged and sets slot 1 again. The reset at the end of
			' the method therefore has to come after these lines.
			txtOldPassword.Text = ""
			txtNewPassword.Text = ""
			txtNewPasswordR.Text = ""

			_AccessLog.WriteLog(enmLogKind.sysKind, Now, enmMessageLevel.info, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", "オプション(セキュリティ設定:セキュリティパスワード)設定更新されました。", "", "", "")
			_isOptionChanged(1) = False
		Catch ex As Exception
			_AccessLog.WriteLog(enmLogKind.sysKind, Now, enmMessageLevel.fatal, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
			MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' Applies the account setting for the agent service to the ini file and then has frmStartup
	''' restart the service.
	''' </summary>
	Private Sub btnPanel62OK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPanel62OK.Click
		Try
			If (MessageBox.Show(Me, "適用しますか？", "FileBackup 確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No) Then
				Exit Sub
			End If

			' The second account option needs a passing login test first. txtAccount_TextChanged
			' clears _isSettedAccount on any edit of the name, password or domain, so each edit
			' forces a new test.
			If rdbUseAccount2.Checked = True And _isSettedAccount = False Then
				MessageBox.Show(Me, "ログインテストを行ってください。", "FileBackup 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				Exit Sub
			End If

			Refresh()

			' Builds the same ini path as the general panel, in two steps.
			Dim xIniSetPath As String = System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData), "RI" & "\" & System.IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath))
			Dim xIniSetFile As String = System.IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath) & ".ini"
			xIniSetFile = System.IO.Path.Combine(xIniSetPath, xIniSetFile)

			' The first option stores UseAccount 0 and blanks the domain, account and password. If
			' neither option is checked, no Service key is written.
			If rdbUseAccount1.Checked Then
				WriteToIni(xIniSetFile, "Service", "UseAccount", "0")
				WriteToIni(xIniSetFile, "Service", "Domain", "")
				WriteToIni(xIniSetFile, "Service", "Account", "")
				WriteToIni(xIniSetFile, "Service", "Passwd", "")
			ElseIf rdbUseAccount2.Checked Then
				WriteToIni(xIniSetFile, "Service", "UseAccount", "1")
				WriteToIni(xIniSetFile, "Service", "Domain", txtDomainName.Text)
				WriteToIni(xIniSetFile, "Service", "Account", txtAccountName.Text)

				'書き込むパスワード設定
				If txtAccountPass.Text.Length > 0 Then
					' The buffer has one byte per password character and its first element is
					' passed to EzCrypt. The bytes are then read back as ASCII with trailing NUL
					' characters trimmed before they are stored.
					Dim xTmpByte(txtAccountPass.Text.Length - 1) As Byte
					EzCrypt(txtAccountPass.Text, xTmpByte(0))
					WriteToIni(xIniSetFile, "Service", "Passwd", System.Text.Encoding.ASCII.GetString(xTmpByte).TrimEnd(Chr(0)))
				Else
					WriteToIni(xIniSetFile, "Service", "Passwd", "")
				End If
			End If

			' Called only after every Service key for the chosen option has been written.
			frmStartup.ReStartService2()

			_AccessLog.WriteLog(enmLogKind.sysKind, Now, enmMessageLevel.info, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", "オプション(セキュリティ設定:Agentサービス)設定更新されました。", "", "", "")
			_isOptionChanged(2) = False
		Catch ex As Exception
			_AccessLog.WriteLog(enmLogKind.sysKind, Now, enmMessageLevel.fatal, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
			MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
#End Region

#Region "通知設定"
	''' <summary>
	''' Allows only the digits 0 to 9 and Backspace. Any other typed character is marked handled and
	''' dropped.
	''' </summary>
	Private Sub txtServerPort_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtServerPort.KeyPress
		Try
			If (e.KeyChar < "0"c Or e.KeyChar > "9"c) And e.KeyChar <> vbBack Then
				e.Handled = True
			End If
		Catch ex As Exception
			_AccessLog.WriteLog(enmLogKind.sysKind, Now, enmMessageLevel.fatal, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")

		End Try
	End Sub

	''' <summary>
	''' A change to the server name or port invalidates the send-test results of all three
	''' recipients.
	''' </summary>
	Private Sub txtServer_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtServerPort.TextChanged, txtServerName.TextChanged
		Try
			_isSettedMail(0) = False
			_isSettedMail(1) = False
			_isSettedMail(2) = False
		Catch ex As Exception
			_AccessLog.WriteLog(enmLogKind.sysKind, Now, enmMessageLevel.fatal, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
		End Try
	End Sub

	''' <summary>
	''' A change to the sender address invalidates every recipient's test result. A change to one
	''' recipient address invalidates only its own slot: Recv1 to 0, Recv2 to 1, Recv3 to 2.
	''' </summary>
	Private Sub txtAddr_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAddrSend.TextChanged, txtAddrRecv1.TextChanged, txtAddrRecv2.TextChanged, txtAddrRecv3.TextChanged
		Try
			Select Case True
				Case sender Is txtAddrSend
					For iIdx As Integer = 0 To _isSettedMail.Length - 1
						_isSettedMail(iIdx) = False
					Next
				Case sender Is txtAddrRecv1
					_isSettedMail(0) = False
				Case sender Is txtAddrRecv2
					_isSettedMail(1) = False
				Case sender Is txtAddrRecv3
					_isSettedMail(2) = False
			End Select
		Catch ex As Exception
			_AccessLog.WriteLog(enmLogKind.sysKind, Now, enmMessageLevel.fatal, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
		End Try
	End Sub
#End Region

#Region "バックアップ/復元履歴"
	''' <summary>
	''' The clicked button is passed first, then the opposite button and the day combo. The history
	''' and log panels follow the same pattern.
	''' </summary>
	Private Sub btnPanel7PrevNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPanel7Prev.Click, btnPanel7Next.Click
		Try
			Select Case True
				Case sender Is btnPanel7Prev
					ProcCommPrev(btnPanel7Prev, btnPanel7Next, cmbPanel7SelectDay)
				Case sender Is btnPanel7Next
					ProcCommNext(btnPanel7Next, btnPanel7Prev, cmbPanel7SelectDay)
			End Select
		Catch ex As Exception
			_AccessLog.WriteLog(enmLogKind.sysKind, Now, enmMessageLevel.fatal, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
			MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub cmbPanel7SelectDay_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbPanel7SelectDay.SelectedIndexChanged
		' The selected item is converted with CDate, and the backup history for that day is shown.
		' Panel 8 does the same with the restore mode.
		DispLogBackupOrRestore(CommonVB.CommonFunc.enmLogMode.modeBackup, CDate(cmbPanel7SelectDay.Items(cmbPanel7SelectDay.SelectedIndex)))
	End Sub
#End Region

#Region "復元履歴"
	Private Sub btnPanel8PrevNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPanel8Prev.Click, btnPanel8Next.Click
		Try
			Select Case True
				Case sender Is btnPanel8Prev
					ProcCommPrev(btnPanel8Prev, btnPanel8Next, cmbPanel8SelectDay)
				Case sender Is btnPanel8Next
					ProcCommNext(btnPanel8Next, btnPanel8Prev, cmbPanel8SelectDay)
			End Select
		Catch ex As Exception
			_AccessLog.WriteLog(enmLogKind.sysKind, Now, enmMessageLevel.fatal, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
			MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub cmbPanel8SelectDay_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbPanel8SelectDay.SelectedIndexChanged
		DispLogBackupOrRestore(CommonVB.CommonFunc.enmLogMode.modeRestore, CDate(cmbPanel8SelectDay.Items(cmbPanel8SelectDay.SelectedIndex)))
	End Sub
#End Region

#Region "システムログ"
	Private Sub btnPanel9PrevNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPanel9Prev.Click, btnPanel9Next.Click
		Try
			Select Case True
				Case sender Is btnPanel9Prev
					ProcCommPrev(btnPanel9Prev, btnPanel9Next, cmbPanel9SelectDay)
				Case sender Is btnPanel9Next
					ProcCommNext(btnPanel9Next, btnPanel9Prev, cmbPanel9SelectDay)
			End Select
		Catch ex As Exception
			_AccessLog.WriteLog(enmLogKind.sysKind, Now, enmMessageLevel.fatal, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
			MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub cmbPanel9SelectDay_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbPanel9SelectDay.SelectedIndexChanged
		' The system log panel shows the operation log for the selected day in ListViewPanel9.
		DispLogOperation(CDate(cmbPanel9SelectDay.Items(cmbPanel9SelectDay.SelectedIndex)), ListViewPanel9)
	End Sub

	''' <summary>
	''' Sorts a log list on the clicked column. _ListViewSortOrder is one shared value, so the order
	''' flips from the last sort on any column or list. The first click after None sorts descending.
	''' </summary>
	Private Sub ListViewPanelLog_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)
		Try
			Select Case _ListViewSortOrder
				Case SortOrder.None
					_ListViewSortOrder = SortOrder.Descending
				Case SortOrder.Ascending
					_ListViewSortOrder = SortOrder.Descending
				Case SortOrder.Descending
					_ListViewSortOrder = SortOrder.Ascending
			End Select

			Dim enmTarget As ListViewItemComparer.enmSortItem

			' Column 1 is compared as plain text, and every other column as a date-time string.
			Select Case e.Column
				Case 1 'レベルでソート
					enmTarget = ListViewItemComparer.enmSortItem.r_string
				Case Else	'日付でソート
					enmTarget = ListViewItemComparer.enmSortItem.r_DateTimeString
			End Select
			Dim lv As ListView = CType(sender, ListView)
			' Setting ListViewItemSorter makes the ListView sort at once. It is then cleared, so
			' the list is not kept sorted as it changes later.
			lv.ListViewItemSorter = New ListViewItemComparer(e.Column, _ListViewSortOrder, enmTarget)
			lv.ListViewItemSorter = Nothing
		Catch ex As Exception
			_AccessLog.WriteLog(enmLogKind.sysKind, Now, enmMessageLevel.fatal, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
			MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
#End Region

#Region "アクティベーション"
	''' <summary>
	''' Allows only ASCII letters, digits and Backspace. Other characters are dropped.
	''' </summary>
	Private Sub txtlkey_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
		If (e.KeyChar < "0"c Or e.KeyChar > "9"c) And (e.KeyChar < "A"c Or e.KeyChar > "Z"c) And (e.KeyChar < "a"c Or e.KeyChar > "z"c) And e.KeyChar <> vbBack Then
			e.Handled = True
		End If
	End Sub

	''' <summary>
	''' Sends a test mail to the recipient that belongs to the clicked button. The SMTP settings,
	''' then the sender address, then the recipient address must pass their checks, and each failure
	''' shows a message and moves focus to the bad field.
	''' </summary>
	Private Sub btnSendTest_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSendTest1.Click, btnSendTest2.Click, btnSendTest3.Click
		Try
			If CheckSMTPSettings(txtServerName, txtServerPort, chkBoxUseSecurity, txtSecurityUser, txtSecurityPass) = False Then
				Exit Sub
			End If

			If txtAddrSend.Text = "" Then
				MessageBox.Show(Me, "送信者メールアドレスを入力してください。", "FileBackup 警告", MessageBoxButtons.OK, MessageBoxIcon.Error)
				txtAddrSend.Focus()
				Exit Sub
			End If

			If CheckMailAddress(txtAddrSend.Text) = False Then
				MessageBox.Show(Me, "送信者メールアドレスを正しく入力してください。", "FileBackup 警告", MessageBoxButtons.OK, MessageBoxIcon.Error)
				txtAddrSend.Focus()
				Exit Sub
			End If

			' The Handles list ensures one of the three cases sets this value.
			Dim xAddr As TextBox = Nothing

			Select Case True
				Case sender Is btnSendTest1
					xAddr = txtAddrRecv1
				Case sender Is btnSendTest2
					xAddr = txtAddrRecv2
				Case sender Is btnSendTest3
					xAddr = txtAddrRecv3
			End Select

			If xAddr.Text.Trim = "" Then
				MessageBox.Show(Me, "宛先メールアドレスを入力してください。", "FileBackup 警告", MessageBoxButtons.OK, MessageBoxIcon.Error)
				xAddr.Focus()
				Exit Sub
			End If

			If CheckMailAddress(xAddr.Text) = False Then
				MessageBox.Show(Me, "宛先メールアドレスを正しく入力ください。", "FileBackup 警告", MessageBoxButtons.OK, MessageBoxIcon.Error)
				xAddr.Focus()
				Exit Sub
			End If

			' The port text is converted with CInt, and the security and authentication choices
			' are passed as shown on the panel.
			Dim xRet As Boolean = SendMail(txtServerName.Text, CInt(txtServerPort.Text), txtAddrSend.Text, xAddr.Text, chkBoxUseSecurity.Checked, txtSecurityUser.Text, _
															 txtSecurityPass.Text, chkBoxAttestation.Checked, cmbSelAttestation.SelectedIndex)

			' The test result is stored in the slot for the clicked button: 1 to 0, 2 to 1, 3 to
			' 2. A failed send stores False.
			Select Case True
				Case sender Is btnSendTest1
					_isSettedMail(0) = xRet
				Case sender Is btnSendTest2
					_isSettedMail(1) = xRet
				Case sender Is btnSendTest3
					_isSettedMail(2) = xRet
			End Select
		Catch ex As Exception
			_AccessLog.WriteLog(enmLogKind.sysKind, Now, enmMessageLevel.fatal, Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
			MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' Any edit to the service account fields means the login test must pass again before the
	''' account panel can be applied.
	''' </summary>
	Private Sub txtAccount_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtAccountName.TextChanged, txtAccountPass.TextChanged, txtDomainName.TextChanged
		_isSettedAccount = False
	End Sub
#End Region

#End Region
#End Region

End Class

' Handles the events of a multi-page first-time setup wizard form. Load logs the start, reads the
' version and the proxy settings, and initializes the shared UserControlSupport object. It then
' clears the summary controls, builds the drive and tree panels, shows the page in _ePage and
' starts a watch timer. The timer copies the backup folder held in Me.Tag into txtFolder and
' rebuilds the drive panel when the drive list changes. Next and Prev move _ePage between pages,
' and Next on the final page validates, checks permissions, replaces old backup data, writes the
' settings and closes. Closing stores the proxy credentials, disposes UserControlSupport, and ends
' the program if the user quits before the wizard finished.
#Region "Imports"
Imports AirBackSupport
Imports AccessLog.AccessLog
Imports CommonVB

#End Region

Partial Public Class frmFirstTime
    Inherits System.Windows.Forms.Form

    '起動時処理
    Private Sub frmFirstTime_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any exception during startup is logged and shown in a message box, and the form still
        ' opens with whatever was initialized before the failure.
        Try
            modAirBack._AccessLog.WriteLog(enmLogKind.AOP_INFO, Now, enmMessageLevel.MSGL_INFO, Me.Name, _
            System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", "初回設定ウィザード開始")
            Dim SupportFiles As InterfaceSupportFileCollector
            Dim strMode As String = ""
            Dim ExeVersion As String = ""

            Try
                ' This extra log entry has its own Try with an empty Catch, so a failure here
                ' never stops the rest of startup.
                modAirBack._AccessLog.WriteLog(enmLogKind.SOD_INFO, Now, 10000, Me.Name, _
                System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, frmStartup.Name & "," & Process.GetCurrentProcess.Id & "," & frmStartup.Text, "Basic")
            Catch ex As Exception
            End Try

            'バージョン情報を取得
            CommonVB.CommonFunc.GetMeVersionWithAgent(ExeVersion, strMode, False)

            'タイトルバーにバージョンを表示
            Me.Text = Me.Text & "Version " & ExeVersion

            ' SupportFiles is held through the interface type and is handed to UserControlSupport
            ' below as its support file collector.
            SupportFiles = New clsCopySupportFiles

            'iniファイルのパス
            Dim InitializeXmlFilePath As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), _
                                                                    "RI\" & IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath))
            ' The ini file sits in a folder named after the executable under the common
            ' application data folder; for example, Foo.exe gives
            ' CommonApplicationData\RI\Foo\Foo.ini.
            Dim InitializeXmlFileName As String = IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath) & ".ini"

            '運用モード・バージョン情報を取得
            CommonVB.CommonFunc.GetMeVersionWithAgent(ExeVersion, strMode, True)

            ' The proxy values start empty and are filled from My.Settings by GetSettingProxy
            ' before UserControlSupport receives them.
            Dim proxyUser As String = ""
            Dim proxyPass As String = ""
            Dim proxyHost As String = ""
            Dim proxyEnable As Boolean = False

            'プロキシ設定を iniファイルから取得
            '1回目
            Dim IsCreatedNew As Boolean = False
            GetSettingProxy(My.Settings, proxyUser, proxyPass, proxyHost, proxyEnable)

            ' All of these properties are assigned before Init runs.
            UserControlSupport.ModeDebug = _debugMode 'デバッグモード設定
            UserControlSupport.VersionMain = ExeVersion
            UserControlSupport.logDirectory = _LogPath
            UserControlSupport.SetSupportFileCollector = SupportFiles
            UserControlSupport.proxyUser = proxyUser
            UserControlSupport.proxyPass = proxyPass
            ' The four enum arguments are passed as Nothing, which for an enum is its zero value.
            UserControlSupport.Init(IO.Path.Combine(InitializeXmlFilePath, InitializeXmlFileName), False, False, False, False, _
                                                             CType(Nothing, AirBackSupport.userControlSupport.enmRegistedLicence), _
                                                             CType(Nothing, AirBackSupport.userControlSupport.enmTimeLimit), _
                                                             CType(Nothing, AirBackSupport.userControlSupport.enmQtyLicence), _
                                                             CType(Nothing, AirBackSupport.userControlSupport.enmRegistedUserInfo), proxyUser, proxyPass, proxyHost, proxyEnable, IsCreatedNew, False)
            'プロキシ設定を iniファイルに書き込み
            If IsCreatedNew Then
                ' Only when IsCreatedNew is True after Init are the proxy values written back to
                ' My.Settings.
                SaveSettingProxy(proxyUser, proxyPass, proxyHost, proxyEnable, My.Settings)
            End If

            'ボタン背景色を保存
            defColor = btnLoginTest.BackColor
            txtFolder.Text = "" 'バックアップ先なし

            ' The summary labels and the saved ID list are emptied before GetIniDataAndSet runs
            ' below.
            lblDispL1.Text = "" 'サインイン（管理者）
            listBoxSave.Items.Clear()   '保存したIDリスト
            lblDispL3.Text = "" 'サインイン（一般ユーザ）
            lblDispL4.Text = "" 'バックアップ元
            lblDispL5.Text = "" 'バックアップ先

            lblDispL6.Text = "" 'メール通知設定
            lblDispL7.Text = "" 'メール通知設定
            lblDispL8.Text = "" 'メール通知設定
            lblDispL9.Text = "" 'メール通知設定
            lblDispL10.Text = "" 'メール通知先一般ユーザ

            ' These default selections are set before GetIniDataAndSet, so that call comes after
            ' them.
            cmbGeneration.SelectedIndex = 1 '世代管理
            cmbDelMethod.SelectedIndex = 0 '削除方法

            ' The drive panel is built from the shared SingletonDrives instance, and the timer
            ' later refreshes this same instance.
            Dim grpDrives As SingletonDrives = SingletonDrives.GetInstance
            InitManagedPanel4(grpDrives)

            InitManagedPanel5(Me.TreeViewSelect, True)

            ' Stored ini data is applied after the controls have their defaults; ChangePanel then
            ' shows the page in _ePage, and the timer starts only after all of this is done.
            Call GetIniDataAndSet()

            'ボタンを設定
            Call ChangePanel(_ePage)

            'タイマーを開始
            tmrWatch.Enabled = True

        Catch ex As Exception
            ' The message shown is prefixed with the method name, for example "frmFirstTime_Load:"
            ' followed by the exception text.
            modAirBack._AccessLog.WriteLog(enmLogKind.AOP_INFO, Now, enmMessageLevel.MSGL_ERROR, Me.Name, _
            System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message)
            MessageBox.Show(Me, _
                            System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, _
                            "FileBackup エラー", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        End Try
    End Sub

    '終了時処理
    Private Sub frmFirstTime_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The timer is stopped first, so Tick cannot run while UserControlSupport is being
        ' disposed below.
        Try

            'タイマーを停止
            tmrWatch.Enabled = False

            'プロキシ認証を暗号化
            If Not UserControlSupport.proxyUser.Length = 0 Then
                ' The buffer holds one byte per character, and EzCrypt is given its first element.
                ' After ASCII decoding, trailing zero characters are trimmed. Empty values are
                ' skipped, since element 0 exists only when the length is at least one.
                Dim EnprPrxUser(UserControlSupport.proxyUser.Length - 1) As Byte
                CommonFunc.EzCrypt(UserControlSupport.proxyUser, EnprPrxUser(0))
                My.Settings.proxyUser = System.Text.Encoding.ASCII.GetString(EnprPrxUser).TrimEnd(Chr(0))
            End If
            ' The password gets the same handling as the user name.
            If Not UserControlSupport.proxyPass.Length = 0 Then
                Dim EnprPrxPass(UserControlSupport.proxyPass.Length - 1) As Byte
                CommonFunc.EzCrypt(UserControlSupport.proxyPass, EnprPrxPass(0))
                My.Settings.proxyPass = System.Text.Encoding.ASCII.GetString(EnprPrxPass).TrimEnd(Chr(0))
            End If

            ' Settings are saved once, after both values have been stored.
            My.Settings.Save()


            'ライセンス制御クラス開放
            UserControlSupport.Dispose()

            'ドライブを再度読み込む
            _lstDrive = Nothing
            ' With _lstDrive set to Nothing, tmrWatch_Tick skips its drive comparison and always
            ' rebuilds the drive panel.
            ResetDispDriveControl()

            'User から閉じる指示があるかをチェック
            If e.CloseReason = CloseReason.UserClosing Then
                ' The next steps run only for a user close while _isFinalSetted is still False.
                ' They reset ActMode to 0, hide the tray icon and end the whole program. A close
                ' after completion, or for another reason, leaves the application running.
                If Not _isFinalSetted Then
                    My.Settings.ActMode = 0
                    My.Settings.Save()
                    frmStartup.NotifyIconAirBack.Visible = False
                    'AccessLogクローズ
                    GC.SuppressFinalize(modAirBack._AccessLog)
                    ' The log object is dropped without finalization, and End then stops the
                    ' process at once, so nothing after it runs.
                    modAirBack._AccessLog = Nothing
                    End
                End If
            End If
        Catch ex As Exception
            modAirBack._AccessLog.WriteLog(enmLogKind.AOP_INFO, Now, enmMessageLevel.MSGL_ERROR, Me.Name, _
            System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message)
            MessageBox.Show(Me, _
                            System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, _
                            "FileBackup エラー", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        End Try
    End Sub

    '任意にタイミングでタイマーを起こし画面をチェックする
    Private Sub tmrWatch_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrWatch.Tick
        ' Layout is suspended for the whole tick and resumed in Finally, even when an Exit Try or
        ' an exception leaves early.
        Try
            Me.SuspendLayout()

            'バックアップ先フォルダの変更を監視
            If _pathOld = "" Then _pathOld = Me.Tag.ToString

            ' Me.Tag carries the folder chosen in btnRefer_Click. The first tick only records it,
            ' and any later change is copied into txtFolder.
            If _pathOld <> Me.Tag.ToString Then
                'フォルダの書き換えがあった場合
                txtFolder.Text = Me.Tag.ToString
                _pathOld = Me.Tag.ToString
            End If

            'テスト成功時ボタンの背景色を変更
            Call ChangeBtnBackColor(btnLoginTest, _isSettedAccount)
            ' Each button colour follows its test flag on every tick; _isSettedMail indices 0 to 2
            ' belong to the three mail test buttons.
            Call ChangeBtnBackColor(btnSendTest1, _isSettedMail(0))
            Call ChangeBtnBackColor(btnSendTest2, _isSettedMail(1))
            Call ChangeBtnBackColor(btnSendTest3, _isSettedMail(2))

            Dim idx As Integer

            ' The drive check below runs only on ManagePanel_04 and only once _lstChgDrives has
            ' been set.
            If _ePage <> enmPage.ManagePanel_04 Then Exit Try
            If _lstChgDrives Is Nothing Then Exit Try

            ' The first part of the ElseIf is False whenever both lists are set, so here it
            ' reduces to a length test. Equal lengths are compared entry by entry. Different
            ' lengths, or a Nothing _lstDrive, go straight to the rebuild.
            If _lstDrive Is Nothing Then
                'do nothing
            ElseIf ((_lstDrive Is Nothing) = False And _
                    (_lstChgDrives Is Nothing) = False) = False OrElse _
                    _lstDrive.Length = _lstChgDrives.Length Then
                Dim shownFields() As String
                Dim currentFields() As String

                For idx = 0 To _lstDrive.Length - 1
                    ' Each entry is split on commas. Index 0 holds the drive letter and index 1
                    ' the ready flag (1 or 0), and every entry must have at least two fields.
                    shownFields = Split(_lstDrive(idx), ",", , CompareMethod.Binary)
                    currentFields = Split(_lstChgDrives(idx), ",", , CompareMethod.Binary)

                    'ドライブレター・準備完了フラグ(1/0)が異なっていればループを抜ける
                    If shownFields(0) <> currentFields(0) Then Exit For
                    ' The loop stops when an entry has the same letter but a different ready flag,
                    ' for example "D,0" shown and "D,1" now. idx then stays below the length, so
                    ' the panel is rebuilt.
                    If (shownFields(0) = currentFields(0)) And (shownFields(1) <> currentFields(1)) Then Exit For
                Next

                'すべて一致していれば何もしない
                If idx = _lstDrive.Length Then Exit Try
            End If

            ' The rebuild refreshes the shared drive instance and redraws the panel. A cloned copy
            ' of _lstChgDrives becomes _lstDrive, so the next tick compares against what is now
            ' shown.
            Dim drives As SingletonDrives = CommonVB.SingletonDrives.GetInstance
            ''再読み込み
            drives.doRefresh()
            InitManagedPanel4(drives)
            _lstDrive = CType(_lstChgDrives.Clone, String())

        Catch ex As Exception
            ' Tick errors are only logged, with no message box.
            modAirBack._AccessLog.WriteLog(enmLogKind.AOP_INFO, Now, enmMessageLevel.MSGL_ERROR, Me.Name, _
            System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message)
        Finally
            Me.ResumeLayout()
        End Try
    End Sub

    '終了ボタン按下時
    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.Click
        Try
            modAirBack._AccessLog.WriteLog(enmLogKind.AOP_INFO, Now, enmMessageLevel.MSGL_INFO, Me.Name, _
            System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", "初回設定ウィザード中断")
            ' Me.Close raises FormClosing with CloseReason.UserClosing, so closing an unfinished
            ' wizard here ends the program.
            Me.Close()
        Catch ex As Exception
            modAirBack._AccessLog.WriteLog(enmLogKind.AOP_INFO, Now, enmMessageLevel.MSGL_ERROR, Me.Name, _
            System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message)
            MessageBox.Show(Me, _
                            System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, _
                            "FileBackup エラー", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        End Try
    End Sub

    '戻る／次へ　ボタン押下時
    Private Sub btnPrevNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click, btnPrev.Click
        ' Next and Prev share this handler, and Select Case True picks the branch by the sender.
        ' Every path that does not leave through Exit Try ends with ChangePanel for the new
        ' _ePage.
        Try
            Select Case True
                Case sender Is btnNext
                    ' When CheckPageContent fails, _ePage is unchanged and ChangePanel is not
                    ' called.
                    If Not CheckPageContent(_ePage) Then
                        Exit Try
                    Else
                        ' The wizard finishes when the page after this one would be
                        ' ManagePanel_01. It checks that the folder exists, validates with
                        ' EntrySettingData, runs the permission dialog and asks for confirmation.
                        ' It then deletes old backup data, writes the ini and settings, copies the
                        ' restore files and closes. Any failed step leaves the user on the current
                        ' page.
                        btnPrev.Enabled = True
                        btnPrev.Visible = True
                        btnNext.Enabled = True

                        '最後のページならば
                        If GetNextPage(_ePage, False) = enmPage.ManagePanel_01 Then
                            '確認
                            If Not IO.Directory.Exists(CommonFunc.AddFolderSlash(txtFolder.Text)) Then
                                MessageBox.Show(Me, _
                                                "設定中にメディアが抜かれた可能性があります。", _
                                                "FileBackup 確認", _
                                                MessageBoxButtons.OK, _
                                                MessageBoxIcon.Exclamation)
                                Exit Try
                            End If

                            '必要な情報をセットする
                            If Not EntrySettingData(False, False) Then
                                Exit Try
                            End If

                            Dim AccountDomain As String = ""
                            Dim AccountName As String = ""
                            Dim AccountPass As String = ""
                            Dim AccountIsLocal As Boolean = False

                            ' Option 1 uses local SYSTEM with an empty password. Otherwise the
                            ' domain, name and password are taken from the text boxes as typed.
                            If rdbUseAccount1.Checked Then
                                AccountIsLocal = True
                                AccountDomain = "localhost"
                                AccountName = "SYSTEM"
                                AccountPass = ""
                            Else
                                AccountDomain = txtDomainName.Text
                                AccountName = txtAccountName.Text
                                AccountPass = txtAccountPass.Text
                            End If


                            '帳票テストだけでなく、認証テストも
                            'Permission テスト
                            Dim wfrm As New dlgCheckReadWrite(_SettingMain, _SettingsSeparate, AccountIsLocal, AccountDomain, AccountName, AccountPass)

                            ' The dialog is disposed right after it closes. Only Cancel stops
                            ' here; any other result goes on to the confirmation.
                            Dim res As DialogResult
                            res = wfrm.ShowDialog(Me)

                            wfrm.Dispose()

                            If res = DialogResult.Cancel Then
                                Exit Try
                            End If

                            '登録する？
                            If MessageBox.Show(Me, _
                                               "設定を登録しますか？", _
                                               "FileBackup 確認", _
                                               MessageBoxButtons.YesNo, _
                                               MessageBoxIcon.Question) = DialogResult.No Then
                                Exit Try
                            End If

                            ' The wait cursor is reset to the default in Finally on every exit.
                            Me.Cursor = Cursors.WaitCursor
                            Me.Refresh()
                            '既存データを削除

                            Dim AirBackDataBasePath As String = System.IO.Path.Combine(txtFolder.Text, "LB")
                            ' For example, a txtFolder of E:\Backup gives E:\Backup\LB\$AFS.
                            AirBackDataBasePath = IO.Path.Combine(AirBackDataBasePath, "$AFS")

                            'リストアディレクトリフルパス
                            If System.IO.Directory.Exists(CommonFunc.AddFolderSlash(AirBackDataBasePath)) Then

                                _AccessLog.WriteLog(enmLogKind.AOP_INFO, Now, enmMessageLevel.MSGL_INFO, _
                                                    System.Reflection.MethodBase.GetCurrentMethod.Name, _
                                                    System.Reflection.MethodBase.GetCurrentMethod.Name, _
                                                    0, 0, 0, "", "初回ウィザード既存バックアップ削除実行")


                                ' If DeleteOldBackup returns False, the finish stops before the
                                ' ini file is updated.
                                If Not modCommon.DeleteOldBackup(AirBackDataBasePath, Me, False, False) Then
                                    Exit Try
                                End If

                            End If

                            ' Because of OrElse, EntrySettingData runs only when UpdateIniFile
                            ' succeeds. This call passes True as its second argument, unlike the
                            ' earlier validation call.
                            If Not UpdateIniFile(_isModeNorm) OrElse _
                               Not EntrySettingData(_isModeNorm, True) Then
                                Exit Try
                            End If

                            ' The restore copy goes under LB\$AFS of the first entry's
                            ' BackupToFolder, the path cleared above.
                            Call modCommon.CopyAirBackRestore(System.IO.Path.Combine(_SettingMain.tSeparateFile(0).BackupToFolder, "LB\$AFS"))


                            _AccessLog.WriteLog(enmLogKind.AOP_INFO, Now, enmMessageLevel.MSGL_INFO, Me.Name, _
                                                System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", "初回設定ウィザード完了")

                            ' This flag must be set before Me.Close, because FormClosing reads it
                            ' to decide whether to end the program.
                            _isFinalSetted = True

                            ' Both calls run before Me.Close, whose FormClosing handler disposes
                            ' UserControlSupport.
                            UserControlSupport.ReStartService()
                            frmStartup.MakeFingerPrint()
                            Me.Close()

                            '初回ウィザード完了後＝設定ウィンドウは操作できるようにする
                            frmStartup.ContextMenuStripAirBack.Enabled = True
                            ' The tray menu is enabled once the form has closed. Exit Try then
                            ' skips ChangePanel for the closed form.
                            Exit Try
                        Else
                            '次のページ
                            _ePage = GetNextPage(_ePage, True)

                            'Windowsバックアップを行えなかったページであればドライブの状況を記録
                            If _ePage = enmPage.ManagePanel_05 Then
                                ' CheckBeforeRestore runs as soon as _ePage becomes
                                ' ManagePanel_05, before ChangePanel shows that page.
                                Call CheckBeforeRestore()
                            End If
                        End If
                    End If

                Case sender Is btnPrev
                    ' If the page before this one is ManagePanel_01, Prev is hidden and disabled,
                    ' since nothing comes before that page.
                    If GetPrevPage(_ePage, False) = enmPage.ManagePanel_01 Then
                        '最初のページ
                        btnPrev.Enabled = False
                        btnPrev.Visible = False
                    Else
                        btnPrev.Enabled = True
                        btnPrev.Visible = True
                        btnNext.Enabled = True
                    End If

                    '前のページ
                    _ePage = GetPrevPage(_ePage, True)
            End Select

            'ボタンを設定
            Call ChangePanel(_ePage)

        Catch ex As Exception
            modAirBack._AccessLog.WriteLog(enmLogKind.AOP_INFO, Now, enmMessageLevel.MSGL_ERROR, Me.Name, _
            System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message)
            MessageBox.Show(Me, _
                            System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, _
                            "FileBackup エラー", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    '参照ボタン押下時
    Private Sub btnRefer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefer.Click
        Try
            Dim fldrbr As New System.Windows.Forms.FolderBrowserDialog
            With fldrbr
                ' The dialog starts at My Computer with the current txtFolder path preselected.
                .RootFolder = Environment.SpecialFolder.MyComputer
                .SelectedPath = txtFolder.Text
                .ShowNewFolderButton = True
                .Description = "バックアップ先フォルダを指定してください"

                If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    ' The chosen path is taken only when CheckDriveCanUse returns True.
                    If CommonFunc.CheckDriveCanUse(.SelectedPath) Then
                        txtFolder.Text = .SelectedPath
                        ' The root of the path, for example E:\ from E:\Backup, is compared
                        ' case-insensitively with each drive entry. The matching entry is checked
                        ' and Me.Tag is set, and the timer then picks that up. If no drive
                        ' matches, Tag is unchanged while txtFolder already shows the new path.
                        Dim Rootdir As String = System.IO.Path.GetPathRoot(.SelectedPath)
                        For idx As Integer = 0 To _DispDriveInfo.Count - 1
                            If Rootdir.ToLower = _DispDriveInfo(idx).GetLogicalDrive.ToLower Then
                                _DispDriveInfo(idx).Checked = True
                                Me.Tag = .SelectedPath
                                Exit For
                            End If
                        Next
                    End If
                End If

            End With
            ' The dialog is disposed once the selection has been handled.
            fldrbr.Dispose()
        Catch ex As Exception
            modAirBack._AccessLog.WriteLog(enmLogKind.AOP_INFO, Now, enmMessageLevel.MSGL_ERROR, Me.Name, _
            System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message)
            MessageBox.Show(Me, _
                             System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, _
                             "FileBackup エラー", _
                             MessageBoxButtons.OK, _
                             MessageBoxIcon.Error)
        End Try
    End Sub

End Class

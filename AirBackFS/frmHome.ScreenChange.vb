' Drives screen switching in the main window: the top-level menu buttons, the sub-page buttons for
' the backup, restore, option and log panels, and the home-panel shortcut buttons with their hover
' images. It also holds the backup-settings commit workflow and the editing of the
' excluded-extension list. Top-level buttons pass control to a sub-page button through
' PerformClick, and home-panel buttons pass it to the top-level buttons. This makes the sub-page
' handlers the single place where each panel is set up. _eScrMode records the current screen, and
' switches that check it go through CheckBeforeScrSetting first. The backup panel edits
' _SettingMainForBk and _SettingsSeparateForBk, which are working clones that CommitTabForBackup
' copies back into _SettingMain and _SettingsSeparate.
Imports System.Reflection
Imports System.IO
Imports CommonVB.CommonFunc
Imports System.ServiceProcess
Imports System.Data.SqlClient
Imports ReadWriteSettingFiles.ReadWriteSettingFiles
Imports CommunicateAgent
Imports SettingBackup.SettingBackup

Partial Public Class frmHome
    Inherits System.Windows.Forms.Form

#Region "画面変更処理"

    ''' <summary>
    ''' ボタンクリックの共通処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCommon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click, btnBackup.Click, btnLog.Click, btnOption.Click, btnRestore.Click, btnSupport.Click, btnClose.Click

        Try
            ' When CheckBeforeScrSetting returns False, the whole switch is dropped before
            ' anything is changed, so _eScrMode, the timer and the panel stay as they were.
            If Not CheckBeforeScrSetting(_eScrMode, enmScrMode.OtherMode, True) Then Exit Sub

            ' The mode is set to OtherMode before the sub-page click below. The sub-page handler's
            ' own CheckBeforeScrSetting therefore compares against OtherMode, not against the
            ' screen being left.
            _eScrMode = enmScrMode.OtherMode

            ' The option sub-pages are the only handlers in this file that turn this timer on.
            ' Every other screen change turns it off.
            tmrChgBtn.Enabled = False

            Me.SuspendLayout()
            Call ChangeButtonLayout(sender)

            ' Select Case True runs the first branch whose identity test against sender holds.
            ' Each navigation branch clicks the first sub-page button of its section, which runs
            ' that button's Click handler.
            Select Case True
                Case btnHome Is sender
                    btnWelcome.PerformClick()

                Case btnBackup Is sender
                    btnSetBackup1.PerformClick()

                Case btnRestore Is sender
                    btnRestoreAndDel.PerformClick()

                Case btnOption Is sender
                    btnSetCommon1.PerformClick()

                Case btnLog Is sender
                    btnLogKind1.PerformClick()

                Case btnSupport Is sender
                    Me.Cursor = Cursors.WaitCursor
                    Dim verMain As String = ""
                    Dim verSub As String = ""
                    Call GetMeVersionWithAgent(verMain, verSub, True)
                    ' The support files folder is CommonApplicationData\RI\<executable name
                    ' without extension>. For an executable named AirBackFS.exe this gives
                    ' ...\RI\AirBackFS, and the INI name on the next line becomes AirBackFS.ini.
                    Dim strEnvPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "RI\" & Path.GetFileNameWithoutExtension(Application.ExecutablePath))
                    Dim strININame As String = Path.GetFileNameWithoutExtension(Application.ExecutablePath) & ".ini"
                    Dim SSFC As AirBackSupport.InterfaceSupportFileCollector = New clsCopySupportFiles
                    Dim puser As String = ""
                    Dim ppass As String = ""
                    Dim paddr As String = ""
                    Dim puse As Boolean = False
                    Dim un As Boolean = False
                    ' The proxy user, password, address and use-flag are read from My.Settings
                    ' into these locals so they can be handed to the support control.
                    Call GetSettingProxy(My.Settings, puser, ppass, paddr, puse)
                    UserControlSupport.ModeDebug = _debugMode
                    UserControlSupport.VersionMain = verMain
                    UserControlSupport.logDirectory = _LogPath
                    UserControlSupport.SetSupportFileCollector = SSFC
                    UserControlSupport.proxyUser = puser
                    UserControlSupport.proxyPass = ppass
                    ' The empty argument slots leave those optional parameters at their defaults.
                    ' un starts False, and the proxy values are written back to My.Settings only
                    ' when it is True after Init returns.
                    Call UserControlSupport.Init(Path.Combine(strEnvPath, strININame), _
                                                 , , , , _
                                                 , , , , _
                                                 puser, ppass, paddr, puse, un, False)
                    If un Then
                        Call SaveSettingProxy(puser, ppass, paddr, puse, My.Settings)
                    End If

                    ' The wait cursor set at the start of this branch is restored only here, on
                    ' the normal path.
                    Me.Cursor = Cursors.Default

                    ManagePanels.SelectedPanel = ManagedPanel11

                Case btnClose Is sender      'アプリ終了

                    ' ActMode is saved to the settings file before the form closes so the value is
                    ' on disk when the next run starts.
                    My.Settings.ActMode = 1
                    My.Settings.Save()
                    Me.Close()

            End Select

            Me.ResumeLayout()


        Catch ex As Exception
            ' The same pattern is used throughout this file: log the error with the method name,
            ' then show it to the user.
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.ERR, DateAndTime.Now, AccessLog.AccessLog.enmMessageLevel.ERROR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, , , , "", ex.Message)
            MessageBox.Show(Me, MethodBase.GetCurrentMethod.Name & ":" & ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

#Region "画面制御"


#Region "ウェルカム画面"
    Private Sub btnWelcome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWelcome.Click

        Try
            tmrChgBtn.Enabled = False

            ' The welcome panel is shown without a mode check and without changing _eScrMode.
            ' Reached from btnHome, the mode therefore stays OtherMode.
            ManagePanels.SelectedPanel = ManagedPanel1

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.ERR, DateAndTime.Now, AccessLog.AccessLog.enmMessageLevel.ERROR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, , , , "", ex.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region

#Region "バックアップ画面"

    Private Sub btnSetBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetBackup1.Click

        Try
            tmrChgBtn.Enabled = False

            Me.SuspendLayout()

            ' The working copies are rebuilt by cloning each live setting, so edits on the backup
            ' panel do not touch the live settings until commit. A Nothing or empty live array
            ' gives a Nothing working array. The copies are refreshed before the mode check, so
            ' they are replaced even when the switch is then refused.
            If Not _SettingsSeparate Is Nothing AndAlso _SettingsSeparate.Length > 0 Then
                ' ReDim takes the upper bound, so Length - 1 keeps the same element count: three
                ' settings give indices 0 to 2.
                ReDim _SettingsSeparateForBk(_SettingsSeparate.Length - 1)
                For i As Integer = 0 To _SettingsSeparate.Length - 1
                    _SettingsSeparateForBk(i) = _SettingsSeparate(i).CloneCopy
                Next
            Else
                _SettingsSeparateForBk = Nothing
            End If
            _SettingMainForBk = _SettingMain.CloneCopy

            ' SuspendLayout has already run by this point, so layout is resumed before leaving on
            ' a refused switch.
            If Not CheckBeforeScrSetting(_eScrMode, enmScrMode.BackupMode, False) Then
                Me.ResumeLayout()
                Exit Sub
            End If

            ' The panel is built from the working copies, not from the live settings.
            Call InitPanel2(_SettingMainForBk, _SettingsSeparateForBk)

            ManagePanels.SelectedPanel = ManagedPanel2
            btnSetBackup1.BackColor = Color.Gold

            ' The mode is recorded only after the panel has been built and highlighted.
            _eScrMode = enmScrMode.BackupMode

            Me.ResumeLayout()


        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.ERR, DateAndTime.Now, AccessLog.AccessLog.enmMessageLevel.ERROR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, , , , "", ex.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub
#End Region

#Region "リストア画面と完全削除画面"
    Private Sub btnRestoreAndDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestoreAndDel.Click

        Try

            tmrChgBtn.Enabled = False

            Me.SuspendLayout()
            ' The restore panel is reinitialised on every entry, with no mode check and no change
            ' to _eScrMode.
            Call InitPanel4()

            ManagePanels.SelectedPanel = ManagedPanel4

            Me.ResumeLayout()

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.ERR, DateAndTime.Now, AccessLog.AccessLog.enmMessageLevel.ERROR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, , , , "", ex.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region

#Region "共通設定画面"
    Private Sub btnSetCommon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetCommon1.Click, btnSetCommon2.Click, btnSetCommon3.Click

        Try

            ' The timer is enabled before the mode check, so it stays on even when a branch below
            ' exits on a refused switch.
            tmrChgBtn.Enabled = True

            ' Each branch follows the same order: check the switch, show the panel, highlight the
            ' chosen button in Gold and the other two in WhiteSmoke, load the data, set the mode,
            ' then clear that page's change flags. Page 1 uses flag 0, page 2 uses flags 1 and 2,
            ' and page 3 uses flag 3.
            Select Case True
                Case btnSetCommon1 Is sender

                    If Not CheckBeforeScrSetting(_eScrMode, enmScrMode.OptionMode1, False) Then Exit Sub

                    ManagePanels.SelectedPanel = ManagedPanel5
                    btnSetCommon1.BackColor = Color.Gold
                    btnSetCommon2.BackColor = Color.WhiteSmoke
                    btnSetCommon3.BackColor = Color.WhiteSmoke

                    Call SetCommon1Data()
                    _eScrMode = enmScrMode.OptionMode1

                    ' The flag is cleared after the page data is loaded, so the page starts out as
                    ' unchanged.
                    _isOptionChanged(0) = False

                Case btnSetCommon2 Is sender

                    If Not CheckBeforeScrSetting(_eScrMode, enmScrMode.OptionMode2, False) Then Exit Sub

                    ManagePanels.SelectedPanel = ManagedPanel6
                    btnSetCommon1.BackColor = Color.WhiteSmoke
                    btnSetCommon2.BackColor = Color.Gold
                    btnSetCommon3.BackColor = Color.WhiteSmoke

                    Call SetCommon2Data()
                    _eScrMode = enmScrMode.OptionMode2

                    _isOptionChanged(1) = False
                    _isOptionChanged(2) = False

                Case btnSetCommon3 Is sender

                    If Not CheckBeforeScrSetting(_eScrMode, enmScrMode.OptionMode3, False) Then Exit Sub

                    ManagePanels.SelectedPanel = ManagedPanel7
                    btnSetCommon1.BackColor = Color.WhiteSmoke
                    btnSetCommon2.BackColor = Color.WhiteSmoke
                    btnSetCommon3.BackColor = Color.Gold

                    Call SetCommon3Data()

                    _eScrMode = enmScrMode.OptionMode3

                    _isOptionChanged(3) = False

            End Select


        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.ERR, DateAndTime.Now, AccessLog.AccessLog.enmMessageLevel.ERROR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, , , , "", ex.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region

#Region "ログ操作画面"

    Private Sub btnLogKind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogKind1.Click, btnLogKind2.Click, btnLogKind3.Click

        Try

            tmrChgBtn.Enabled = False

            ' ResetErrorOccur is called on every entry to any of the three log pages, before that
            ' page is prepared.
            frmStartup.ResetErrorOccur()

            ' All three log buttons are reset to WhiteSmoke first, and the chosen one is then set
            ' to Gold below.
            btnLogKind1.BackColor = Color.WhiteSmoke
            btnLogKind2.BackColor = Color.WhiteSmoke
            btnLogKind3.BackColor = Color.WhiteSmoke

            ' Every log page starts with Prev enabled and Next disabled.
            btnPanel7Prev.Enabled = True
            btnPanel7Next.Enabled = False


            Select Case True
                Case btnLogKind1 Is sender
                    ManagePanels.SelectedPanel = ManagedPanel8
                    btnLogKind1.BackColor = Color.Gold

                    Call PrepareLogBackupOrRestore(enmLogMode.Backup)

                Case btnLogKind2 Is sender
                    ManagePanels.SelectedPanel = ManagedPanel9
                    btnLogKind2.BackColor = Color.Gold

                    Call PrepareLogBackupOrRestore(enmLogMode.Restore)

                Case btnLogKind3 Is sender
                    ManagePanels.SelectedPanel = ManagedPanel10
                    btnLogKind3.BackColor = Color.Gold

                    Call PrepareLogOperation()

            End Select

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.ERR, DateAndTime.Now, AccessLog.AccessLog.enmMessageLevel.ERROR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, , , , "", ex.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region

#End Region


#Region "パネル部のイベント処理"

#Region "マウスオーバーとクリック"
    ''' <summary>
    ''' Home-panel shortcuts click the top-level buttons rather than showing panels directly, so
    ''' each one goes through btnCommon_Click and its mode check.
    ''' </summary>
    Private Sub PanelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelButton1.Click, PanelButton2.Click, PanelButton3.Click, PanelButton4.Click, PanelButton6.Click
        Try

            Select Case True
                Case PanelButton1 Is sender
                    Call btnBackup.PerformClick()

                Case PanelButton2 Is sender
                    Call btnRestore.PerformClick()

                Case PanelButton3 Is sender
                    Call btnOption.PerformClick()

                Case PanelButton4 Is sender
                    Call btnLog.PerformClick()

                Case PanelButton6 Is sender
                    Call btnSupport.PerformClick()

            End Select


        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.ERR, DateAndTime.Now, AccessLog.AccessLog.enmMessageLevel.ERROR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, , , , "", ex.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Each shortcut swaps to its "on" image while hovered. MouseLeave restores the matching "off"
    ''' image with the same number.
    ''' </summary>
    Private Sub PanelButton_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelButton1.MouseEnter, PanelButton2.MouseEnter, PanelButton3.MouseEnter, PanelButton4.MouseEnter, PanelButton6.MouseEnter

        Try

            Select Case True
                Case PanelButton1 Is sender
                    PanelButton1.BackgroundImage = My.Resources.homemenu_on_01

                Case PanelButton2 Is sender
                    PanelButton2.BackgroundImage = My.Resources.homemenu_on_03

                Case PanelButton3 Is sender
                    PanelButton3.BackgroundImage = My.Resources.homemenu_on_06

                Case PanelButton4 Is sender
                    PanelButton4.BackgroundImage = My.Resources.homemenu_on_07

                Case PanelButton6 Is sender
                    PanelButton6.BackgroundImage = My.Resources.homemenu_on_11

            End Select


        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.ERR, DateAndTime.Now, AccessLog.AccessLog.enmMessageLevel.ERROR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, , , , "", ex.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    Private Sub PanelButton_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelButton1.MouseLeave, PanelButton2.MouseLeave, PanelButton3.MouseLeave, PanelButton4.MouseLeave, PanelButton6.MouseLeave
        Try
            ' The cursor is reset on leave as well, whatever it was while hovering.
            Me.Cursor = Cursors.Default
            Select Case True
                Case PanelButton1 Is sender
                    PanelButton1.BackgroundImage = My.Resources.homemenu_off_01

                Case PanelButton2 Is sender
                    PanelButton2.BackgroundImage = My.Resources.homemenu_off_03

                Case PanelButton3 Is sender
                    PanelButton3.BackgroundImage = My.Resources.homemenu_off_06

                Case PanelButton4 Is sender
                    PanelButton4.BackgroundImage = My.Resources.homemenu_off_07

                Case PanelButton6 Is sender
                    PanelButton6.BackgroundImage = My.Resources.homemenu_off_11

            End Select
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.ERR, DateAndTime.Now, AccessLog.AccessLog.enmMessageLevel.ERROR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, , , , "", ex.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

#End Region

#Region "画面制御が複雑な部分"


#Region "画面ID：2 バックアップ設定：共通"
    ''' <summary>
    ''' バックアップ設定画面共通コントロールの処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnPanel2Common_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddSet.Click, btnDelSet.Click, btnCommit.Click
        ' Add, delete and commit all act on the working copies. _isPushedDeleteTab becomes True
        ' after a successful tab deletion and is cleared after a commit attempt, whatever the
        ' commit returned.
        Try
            Me.Cursor = Cursors.WaitCursor
            Select Case True
                Case btnAddSet Is sender
                    Call AddNewTabForBackup(_SettingMainForBk, _SettingsSeparateForBk)

                Case btnDelSet Is sender
                    If DelNewTabForBackup(_SettingMainForBk, _SettingsSeparateForBk) Then
                        _isPushedDeleteTab = True
                    End If

                Case btnCommit Is sender
                    Call CommitTabForBackup()
                    _isPushedDeleteTab = False

            End Select
        Catch ex As Exception
            ' Unlike the other handlers, this one only shows the error and does not log it. The
            ' Finally block restores the cursor on every path, including returns from
            ' CommitTabForBackup that leave the wait cursor set.
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' The commit runs in this order: flush control values, validate, optionally run the read/write
    ''' check dialog, confirm, collect old backup paths to delete, delete them, commit the settings,
    ''' notify the agent, then refresh the live copies and rebuild the panel. Any cancellation or
    ''' failure returns False, and only a full pass returns True.
    ''' </summary>
    Private Function CommitTabForBackup(Optional ByVal isNoMsg As Boolean = False) As Boolean

        Try

            Dim LoginUser As String = ""
            Dim LoginDomain As String = ""
            Dim LoginPass As String = ""
            ' IsSystemAccount fills the login user, domain and password, which are passed on to
            ' the read/write check dialog.
            Dim isSystem As Boolean = CommonVB.CommonFunc.IsSystemAccount(LoginUser, LoginDomain, LoginPass)

            ' This must run before validation so that values still held in the tab controls are
            ' included in the checked settings.
            Call SetLastSetting()

            Dim SeparateNeedCheckCopy() As typSeparateSettings = Nothing
            If Not CheckBackupSettings(_SettingMainForBk, SeparateNeedCheckCopy) Then Return False

            ' The read/write check dialog appears only when there are separate settings. A Cancel
            ' here returns before any backup data or setting has been changed.
            If SeparateNeedCheckCopy.Length > 0 Then
                Dim dlgCheck As New dlgCheckReadWrite(_SettingMainForBk, SeparateNeedCheckCopy, isSystem, LoginDomain, LoginUser, LoginPass)
                Dim dgRes As DialogResult = dlgCheck.ShowDialog(Me)
                dlgCheck.Dispose()
                If dgRes = Windows.Forms.DialogResult.Cancel Then Return False
            End If

            ' isNoMsg suppresses only this confirmation. The compress/encrypt warning below is
            ' still shown.
            If Not isNoMsg Then
                If MessageBox.Show(Me, "この設定でバックアップします。よろしいですか？", "FileBackup 確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Return False
                End If
            End If

            ' Refresh repaints immediately so the wait cursor is visible before the longer steps
            ' begin.
            Me.Cursor = Cursors.WaitCursor
            Me.Refresh()

            Dim DeletePathtList As New List(Of String)
            Dim DeletePathTemp As New List(Of String)

            '圧縮暗号化設定の変更チェック
            Call CheckChangedCompressAndEncrypt(DeletePathTemp)

            ' If the compress/encrypt check returns any paths, the user must accept the deletion
            ' warning. OK queues those paths for deletion, and Cancel returns before anything is
            ' deleted.
            If DeletePathTemp.Count > 0 Then
                Me.Cursor = Cursors.Default

                If MessageBox.Show(Me, "圧縮/暗号化の設定変更があります。" & vbNewLine & "今までのバックアップデータが削除されます。", "FileBackup 注意", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
                    For i As Integer = 0 To DeletePathTemp.Count - 1
                        DeletePathtList.Add(DeletePathTemp(i))
                    Next
                Else
                    Return False
                End If
            End If

            Me.Cursor = Cursors.WaitCursor
            Me.Refresh()

            ' The temporary list is reused, so it is cleared first to keep the compress/encrypt
            ' paths from being added twice.
            DeletePathTemp.Clear()
            '差分設定タブ　削除関連
            Call CheckDeleteTabAndAddTab(DeletePathTemp)

            ' Paths from tab deletions and additions are queued without a separate prompt.
            If DeletePathTemp.Count > 0 Then
                For i As Integer = 0 To DeletePathTemp.Count - 1
                    DeletePathtList.Add(DeletePathTemp(i))
                Next
            End If

            '削除
            If DeletePathtList.Count > 0 AndAlso Not DeleteOldBackupFromList(DeletePathtList, Me) Then
                ' A failed deletion stops the commit before the settings are written.
                Return False
            End If

            If Not CommitBackupSettings(_SettingMain, _SettingMainForBk, SeparateNeedCheckCopy) Then Return False

            ' A failed agent notification is only logged. The commit still completes and returns
            ' True.
            If Not frmStartup.SendWRF(0) Then
                _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.ERR, DateAndTime.Now, AccessLog.AccessLog.enmMessageLevel.ERROR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, , , , "", "Agentとの通信に失敗")
            End If

            ' The live settings are replaced with clones of the committed working data. Zero
            ' separate settings give ReDim(-1), which is an empty array, and two give indices 0 to
            ' 1.
            _SettingMain = _SettingMainForBk.CloneCopy
            ReDim _SettingsSeparate(SeparateNeedCheckCopy.Length - 1)
            For i As Integer = 0 To SeparateNeedCheckCopy.Length - 1
                _SettingsSeparate(i).Initialize()
                _SettingsSeparate(i) = SeparateNeedCheckCopy(i).CloneCopy
            Next

            ' The panel is rebuilt from the working main setting and the newly committed separate
            ' array.
            Call InitPanel2(_SettingMainForBk, _SettingsSeparate)

            Me.Cursor = Cursors.Default

            Return True

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.ERR, DateAndTime.Now, AccessLog.AccessLog.enmMessageLevel.ERROR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, , , , "", ex.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Return False
        End Try

    End Function

    ''' <summary>
    ''' Each direct child of every TabBackup page is checked, and SetLast is called on those whose
    ''' runtime type name is exactly SettingBackup.SettingBackup. Controls nested further down are
    ''' not visited. Errors are rethrown with the method name in front, and the caller's Catch then
    ''' reports them.
    ''' </summary>
    Private Sub SetLastSetting()
        Try
            Dim tp As TabPage
            Dim ctrl As Control

            For Each tp In Me.TabBackup.TabPages

                For Each ctrl In tp.Controls
                    If ctrl.GetType.ToString = "SettingBackup.SettingBackup" Then
                        CType(ctrl, SettingBackup.SettingBackup).SetLast()
                    End If
                Next

            Next

        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try

    End Sub
#End Region

#Region "画面ID：5 除外拡張子設定：共通"
    ''' <summary>
    ''' 拡張子リストに追加と拡張子リストから削除共通処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAddDelExt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddExt.Click, btnDelExt.Click

        Try

            Select Case True

                Case btnAddExt Is sender
                    ' A blank or whitespace-only entry leaves both the list and the change flag
                    ' untouched.
                    If txtAddExt.Text.Trim = "" Then
                        Exit Sub
                    End If

                    ' Trimming and lowercasing make " .TXT " and ".txt" the same entry, so the
                    ' duplicate test below catches both.
                    Dim ext As String = txtAddExt.Text.Trim.ToLower


                    Dim lisExt As String
                    ' A duplicate exits before the change flag is set, so re-adding an existing
                    ' extension does not mark page 1 as changed.
                    For Each lisExt In Me.ListBoxExt.Items
                        If lisExt = ext Then
                            Exit Sub
                        End If
                    Next

                    Me.ListBoxExt.Items.Add(ext)
                    ' The text box is cleared only after a successful add, so a rejected duplicate
                    ' stays visible for editing.
                    txtAddExt.Text = ""


                Case btnDelExt Is sender

                    Dim n As Integer = ListBoxExt.SelectedIndex
                    ' With no selection the index is -1 and nothing is removed, but execution
                    ' still reaches the flag below.
                    If n >= 0 Then
                        ListBoxExt.Items.RemoveAt(n)
                    End If

            End Select

            ' Any path that reaches this line marks option page 1 as changed, including a delete
            ' click with nothing selected.
            _isOptionChanged(0) = True

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.ERR, DateAndTime.Now, AccessLog.AccessLog.enmMessageLevel.ERROR, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, , , , "", ex.Message)
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub txtAddExt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAddExt.KeyPress
        ' Backspace is a control character, and GetInvalidFileNameChars includes control
        ' characters, so without this early exit the loop below would block editing.
        If e.KeyChar = vbBack Then
            Exit Sub
        End If

        ' '*' is itself an invalid file-name character. Exiting here is what lets wildcard
        ' patterns such as "*.tmp" be typed.
        If e.KeyChar = "*"c Then

            Exit Sub
        End If

        'ホットキー対策
        If (System.Windows.Forms.Control.ModifierKeys And Keys.Control) = Keys.Control Then
            Exit Sub
        End If

        Dim c() As Char = System.IO.Path.GetInvalidFileNameChars
        Dim i As Integer
        ' Any character matching an invalid file-name character is dropped by setting Handled. The
        ' loop does not stop at the first match, which leaves the result the same.
        For i = 0 To c.Length - 1
            If e.KeyChar = c(i) Then
                e.Handled = True
            End If
        Next
    End Sub
#End Region

#End Region


End Class

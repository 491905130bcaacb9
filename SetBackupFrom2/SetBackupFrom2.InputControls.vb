' Loads a stored backup setting (clsSetting) into the backup-source panel and decides which input
' controls are shown, enabled or checked. These decisions depend on the selected tree node, the
' active tab, the mode in _eModeAct and the _isCloud flag. GetBackupKind turns a tree node into a
' backup kind and a short code, and SetInputControlEnabled sets the base visibility of the groups
' for a node. The tab-change handler finds the setting for the newly shown tree's selected node,
' re-selects that node and calls SetSettings last. SetSettings raises _isNoAction while it writes
' controls and lowers it again on both normal and error exit. Each routine catches its exceptions
' and reports them in a message box instead of rethrowing.
Imports ReadWriteXML.ReadWriteConfigXML
Imports CommonVB.CommonFunc


Partial Public Class SetBackupFrom2
    Inherits System.Windows.Forms.UserControl

#Region "画面の状態に合わせた処理。。。SetSettings"
    '***************************************************************
    '********カテゴリ選択・フォルダ選択の中で使用される。
    '***************************************************************
    Private Sub SetSettings(ByVal tSet As clsSetting)

        ' Copies tSet into the controls. _isNoAction stays True for the whole update and is reset
        ' both at the end and in the Catch, so a failure part-way does not leave it raised. Later
        ' blocks deliberately override earlier ones: the IsDoAct check after each mode switch, the
        ' SFS/cloud check that hides VSS, and the cloud block that forces compression and
        ' encryption on.
        Try
            _isNoAction = True
            With tSet


#Region "バックアップ方法・スケジュール実行"

                ' Cleared first so the schedule label stays blank unless a schedule-capable mode
                ' below writes 設定有 or 設定無 into it.
                lblSchdule.Text = ""
                ' Kinds from OutlookExpress through シークレットフォルダー form one contiguous enum range and
                ' use the Japanese-named backup modes; any kind outside that range falls to Case
                ' Else and uses NONE/FULL/DIFFERENTIAL/MIRROR.
                Select Case (.BackupKind)
                    Case enmBackupKind.OutlookExpress To enmBackupKind.シークレットフォルダー
                        ' The interval is reset to 3 on every call; only the 世代 case replaces it
                        ' with the stored interval.
                        numUpDownInterval.Value = 3
                        chbVSS.Checked = tSet.IsVSS
                        ' Each mode maps to a fixed combo index: ミラーリング 0, 通常 1, 世代 2, 追加 3. The
                        ' VSS box is shown or hidden only in the Pro modes, and never for the SF
                        ' object.
                        Select Case (.BackupMode)
                            Case enmBackupMode.ミラーリング
                                '***ミラーリング
                                cmbBackupMethod.SelectedIndex = 0

                                'VSSはずすONの場合
                                If (_eModeAct = enmActMode.PCPro) Or (_eModeAct = enmActMode.FSPro) Then
                                    If tSet.BackupObject <> "SF" Then
                                        chbVSS.Enabled = False
                                        chbVSS.Visible = False
                                    End If
                                End If

                                ' Mirroring removes compression and encryption as choices.
                                chbCompress.Enabled = False
                                chbEncryption.Enabled = False
                            Case enmBackupMode.通常
                                '***通常
                                cmbBackupMethod.SelectedIndex = 1
                                ' In this branch only 通常 enables the schedule button and reports
                                ' whether a schedule exists.
                                btnSchedule.Enabled = True
                                lblSchdule.Enabled = True

                                '***schedule設定状況
                                'VSSはずすONの場合
                                If (_eModeAct = enmActMode.PCPro) Or (_eModeAct = enmActMode.FSPro) Then
                                    If tSet.BackupObject <> "SF" Then
                                        chbVSS.Enabled = True
                                        chbVSS.Visible = True
                                    End If
                                End If
                                chbCompress.Enabled = True
                                chbEncryption.Enabled = True
                                If .SchduleMode = enmScheduleMode.None Then
                                    lblSchdule.Text = "設定無"
                                Else
                                    lblSchdule.Text = "設定有"
                                End If
                            Case enmBackupMode.世代
                                cmbBackupMethod.SelectedIndex = 2
                                numUpDownInterval.Enabled = True
                                ' Setting Value outside the control's Minimum..Maximum throws
                                ' ArgumentOutOfRangeException, which lands in the Catch and stops
                                ' the rest of the load.
                                numUpDownInterval.Value = tSet.BackupInterval
                                lblInterval.Enabled = True

                                'VSSはずすONの場合
                                If (_eModeAct = enmActMode.PCPro) Or (_eModeAct = enmActMode.FSPro) Then
                                    If tSet.BackupObject <> "SF" Then
                                        chbVSS.Enabled = True
                                        chbVSS.Visible = True
                                    End If
                                End If
                                chbCompress.Enabled = True
                                chbEncryption.Enabled = True
                            Case enmBackupMode.追加
                                cmbBackupMethod.SelectedIndex = 3

                                'VSSはずすONの場合
                                If (_eModeAct = enmActMode.PCPro) Or (_eModeAct = enmActMode.FSPro) Then
                                    If tSet.BackupObject <> "SF" Then
                                        chbVSS.Enabled = False
                                        chbVSS.Visible = False
                                    End If
                                End If
                                chbCompress.Enabled = True
                                chbEncryption.Enabled = True
                        End Select

                        'バックアップしないの設定->判定は個々のプロパティ
                        If tSet.IsDoAct = False Then
                            cmbBackupMethod.SelectedIndex = 0
                            btnSchedule.Enabled = False
                            numUpDownInterval.Enabled = False
                            lblInterval.Enabled = False

                            If (_eModeAct = enmActMode.PCPro) Or (_eModeAct = enmActMode.FSPro) Then
                                chbVSS.Enabled = False
                                chbVSS.Visible = False
                            End If

                            chbCompress.Enabled = False
                            chbEncryption.Enabled = False
                            grpBoxSaveDel.Enabled = False

                        End If


                    ' Defaults for kinds outside the range above: the schedule controls and the
                    ' shell group start disabled, and only DIFFERENTIAL turns them back on.
                    Case Else
                        numUpDownInterval.Value = 3
                        chbVSS.Checked = tSet.IsVSS
                        btnSchedule.Enabled = False
                        lblSchdule.Enabled = False

                        grpBoxShell.Enabled = False

                        ' A value not listed leaves cmbBackupMethod and the check boxes in their
                        ' previous state.
                        Select Case (.BackupMode)
                            Case enmBackupMode.NONE
                                '***バックアップしない
                                cmbBackupMethod.SelectedIndex = 0

                                If (_eModeAct = enmActMode.PCPro) Or (_eModeAct = enmActMode.FSPro) Then
                                    chbVSS.Enabled = False
                                    chbVSS.Visible = False
                                End If

                                chbCompress.Enabled = True
                                chbEncryption.Enabled = True
                            ' In FS modes an SFS kind (kindSfs above OFF) hides compression,
                            ' disables the encryption box and enables the password button; a
                            ' non-SFS kind leaves both boxes usable.
                            Case enmBackupMode.FULL
                                '***リアルタイム
                                cmbBackupMethod.SelectedIndex = 1

                                'VSS fixed
                                If (_eModeAct = enmActMode.PCPro) Or (_eModeAct = enmActMode.FSPro) Then
                                    chbVSS.Enabled = False
                                    chbVSS.Visible = False
                                End If

                                If (_eModeAct = enmActMode.FS) Or (_eModeAct = enmActMode.FSPro) Then
                                    chbCompress.Enabled = True
                                    If tSet.kindSfs > clsSetting.Sfs.OFF Then
                                        chbCompress.Enabled = False
                                        chbCompress.Visible = False
                                        chbEncryption.Enabled = False
                                        btnPassword.Enabled = True
                                    Else
                                        chbCompress.Enabled = True
                                        chbCompress.Visible = True
                                        chbEncryption.Enabled = True
                                    End If
                                End If
                            ' The combo index depends on where the node sits. On the folder tab, a
                            ' level-1 node whose parent is FIX_OTHER or FIX_SFS gets index 1, and
                            ' any other node gets index 2; the category tab always gets 2. AndAlso
                            ' keeps Parent from being read when the level check fails, and a
                            ' Nothing SelectedNode throws into the Catch.
                            Case enmBackupMode.DIFFERENTIAL
                                '***スケジュール設定状況
                                btnSchedule.Enabled = True
                                lblSchdule.Enabled = True

                                If TabControlBackupFrom.SelectedTab.Text = KeywordFolder Then   '*****追加バックアップは「サイズをgenerationの項目に表示」
                                    If (TreeViewFolder.SelectedNode.Level = 1) AndAlso ((TreeViewFolder.SelectedNode.Parent.Text = FIX_OTHER) Or (TreeViewFolder.SelectedNode.Parent.Text = FIX_SFS)) Then
                                        cmbBackupMethod.SelectedIndex = 1
                                    Else
                                        cmbBackupMethod.SelectedIndex = 2
                                    End If
                                Else    'その他
                                    cmbBackupMethod.SelectedIndex = 2
                                End If

                                'VSS except sfs & selected
                                If (_eModeAct = enmActMode.PCPro) Or (_eModeAct = enmActMode.FSPro) Then
                                    chbVSS.Enabled = True
                                    chbVSS.Visible = True
                                End If

                                If (_eModeAct = enmActMode.FS) Or (_eModeAct = enmActMode.FSPro) Then
                                    chbCompress.Enabled = True
                                    If tSet.kindSfs > clsSetting.Sfs.OFF Then
                                        chbCompress.Enabled = False
                                        chbCompress.Visible = False
                                        chbEncryption.Enabled = False
                                        btnPassword.Enabled = True
                                    Else
                                        chbCompress.Enabled = True
                                        chbCompress.Visible = True
                                        chbEncryption.Enabled = True
                                    End If
                                End If

                                ' Same schedule indicator as the 通常 case: 設定無 when no schedule
                                ' mode is stored, 設定有 otherwise.
                                If .SchduleMode = enmScheduleMode.None Then
                                    lblSchdule.Text = "設定無"
                                Else
                                    lblSchdule.Text = "設定有"
                                End If

                                ' Only DIFFERENTIAL re-enables the shell group that was disabled
                                ' at the top of this branch.
                                grpBoxShell.Enabled = True
                            ' MIRROR hides VSS in the Pro modes and leaves compression and
                            ' encryption usable in the FS modes.
                            Case enmBackupMode.MIRROR
                                cmbBackupMethod.SelectedIndex = 3

                                If (_eModeAct = enmActMode.PCPro) Or (_eModeAct = enmActMode.FSPro) Then
                                    chbVSS.Enabled = False
                                    chbVSS.Visible = False
                                End If

                                If (_eModeAct = enmActMode.FS) Or (_eModeAct = enmActMode.FSPro) Then
                                    chbCompress.Enabled = True
                                    chbEncryption.Enabled = True
                                End If
                        End Select

                        ' The same disabled-setting override for this branch; it also unchecks
                        ' VSS, so a setting that does not run does not keep VSS ticked.
                        If tSet.IsDoAct = False Then
                            cmbBackupMethod.SelectedIndex = 0
                            grpBoxSaveDel.Enabled = False

                            chbVSS.Checked = False
                            chbVSS.Visible = False
                            chbCompress.Enabled = False
                            chbEncryption.Enabled = False
                        End If
                End Select

                ' Applied after both branches and never undone later in the method, so SFS kinds
                ' and cloud targets end with VSS hidden whatever the mode.
                If (tSet.kindSfs > clsSetting.Sfs.OFF) Or _isCloud Then
                    chbVSS.Enabled = False
                    chbVSS.Visible = False
                End If

#End Region

#Region "共通処理"
                ' Compression, encryption, script and script-credential values are loaded only in
                ' FS modes; in PC modes those controls keep what they held before.
                If (_eModeAct = enmActMode.FS) Or (_eModeAct = enmActMode.FSPro) Then
                    chbCompress.Checked = .IsCompress
                    chbEncryption.Checked = .IsEncryption
                    ' The password button is enabled only for a non-SFS setting whose encryption
                    ' is checked; this line never disables it.
                    If tSet.kindSfs = clsSetting.Sfs.OFF AndAlso chbEncryption.Checked Then btnPassword.Enabled = True

                    ' The shell box shows the path and parameters joined by one space: path
                    ' run.bat with param -q gives "run.bat -q". A blank path clears the box even
                    ' when parameters are stored.
                    If .scriptPrePath.Trim <> "" Then
                        txtShellBefore.Text = .scriptPrePath
                        If .scriptPreParam.Trim <> "" Then
                            txtShellBefore.Text &= " " & .scriptPreParam
                        End If
                    Else
                        txtShellBefore.Text = ""
                    End If

                    If .scriptPostPath.Trim <> "" Then
                        txtShellAfter.Text = .scriptPostPath
                        If .scriptPostParam.Trim <> "" Then
                            txtShellAfter.Text &= " " & .scriptPostParam
                        End If
                    Else
                        txtShellAfter.Text = ""
                    End If

                    txtDomain.Text = .scriptDomain
                    txtAccount.Text = .scriptUser
                    txtPasswd.Text = .scriptPassword
                End If

                ' Runs after the FS load, so a cloud target always ends with compression and
                ' encryption checked and locked, whatever the stored flags say.
                If _isCloud Then
                    chbCompress.Enabled = False
                    chbCompress.Checked = True
                    chbEncryption.Enabled = False
                    chbEncryption.Checked = True
                    btnPassword.Enabled = False
                End If


#Region "世代・保存・cloud項目"
                ' SaveGeneration 0 selects combo index 0 and parks the count box at 3, disabled.
                ' Any other value selects index 1 and shows the stored count; for example, 5 gives
                ' index 1 and a count of 5.
                If .SaveGeneration = 0 Then
                    cmbGeneration.SelectedIndex = 0
                    numUpDwGeneration.Value = 3
                    numUpDwGeneration.Enabled = False
                Else
                    cmbGeneration.SelectedIndex = 1
                    numUpDwGeneration.Value = .SaveGeneration
                    numUpDwGeneration.Enabled = True
                End If

                ' The check box is the inverse of the flag: 1 unchecks it, and any other value, 0
                ' included, checks it.
                If .IgnoreSyncGenDelete = 1 Then
                    chbLeaveGen.Checked = False
                Else
                    chbLeaveGen.Checked = True
                End If
                ' DeleteMode is used directly as the combo index; a value outside the item range
                ' throws and ends the load in the Catch.
                cmbDelMethod.SelectedIndex = .DeleteMode

                '除外
                If .RejectFile.Count > 0 Then
                    lblRejectFile.Text = "除外有"
                Else
                    lblRejectFile.Text = "除外無"
                End If

                ' The password label is updated only when encryption is on; otherwise it keeps its
                ' previous text. The stored passphrase is compared with DoEncryptPassphrase
                ' applied to an empty string, so a stored empty entry shows 無.
                If .IsEncryption Then
                    '**鍵あり
                    '**鍵なし **空文字
                    If .PassPhrase = DoEncryptPassphrase("") Then
                        lblPasswd.Text = "無"
                    Else
                        lblPasswd.Text = "有"
                    End If
                End If
#End Region

#End Region
            End With

            _isNoAction = False
        Catch ex As Exception
            _isNoAction = False
            ' Reports the class and method names obtained by reflection, plus the message; the
            ' exception is not rethrown, so the caller carries on.
            MessageBox.Show(Me, Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & Reflection.MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region


#Region "TreeView選択後の文字列設定"
    ''' <summary>
    ''' Returns, through the two ByRef parameters, the backup kind and a short code for a tree node,
    ''' based on the active tab. A root node gives 不明 and an empty code. On the category tab, the
    ''' parent's text picks the group and the node's text picks the item; for example, "Firefox"
    ''' under "インターネット" gives Firefox and "FF", and unknown text gives 不明. If the tab text matches
    ''' neither keyword, both outputs are left as the caller passed them.
    ''' </summary>
    Private Sub GetBackupKind(ByVal node As TreeNode, ByRef eBackupKind As enmBackupKind, ByRef backupKind As String)

        Try
            If node.Parent Is Nothing Then
                eBackupKind = enmBackupKind.不明
                backupKind = ""
            Else
                Select Case TabControlBackupFrom.SelectedTab.Text
                    Case KeywordCategory
                        Select Case node.Parent.Text
                            Case "ライブラリ"
                                Select Case node.Text
                                    Case "デスクトップ"
                                        eBackupKind = enmBackupKind.デスクトップ
                                        backupKind = "DT"
                                    Case "ドキュメント"
                                        eBackupKind = enmBackupKind.ドキュメント
                                        backupKind = "MD"
                                    Case "ミュージック"
                                        eBackupKind = enmBackupKind.ミュージック
                                        backupKind = "MM"
                                    Case "ピクチャ"
                                        eBackupKind = enmBackupKind.ピクチャ
                                        backupKind = "MP"
                                    Case "ビデオ"
                                        eBackupKind = enmBackupKind.ビデオ
                                        backupKind = "MV"
                                    Case Else
                                        eBackupKind = enmBackupKind.不明
                                        backupKind = ""
                                End Select
                            Case "メール"
                                Select Case node.Text
                                    Case "Outlook Express"
                                        eBackupKind = enmBackupKind.OutlookExpress
                                        backupKind = "OE"
                                    Case "Outlook"
                                        eBackupKind = enmBackupKind.Outlook
                                        backupKind = "OL"
                                    Case "Thunderbird"
                                        eBackupKind = enmBackupKind.Thunderbird
                                        backupKind = "TB"
                                    Case "Windows Mail"
                                        eBackupKind = enmBackupKind.WindowsMail
                                        backupKind = "WM"
                                    Case "Windows Live Mail"
                                        eBackupKind = enmBackupKind.WindowsLiveMail
                                        backupKind = "WL"
                                    Case "Becky!"
                                        eBackupKind = enmBackupKind.Becky
                                        backupKind = "BK"
                                    Case Else
                                        eBackupKind = enmBackupKind.不明
                                        backupKind = ""
                                End Select
                            Case "インターネット"
                                Select Case node.Text
                                    Case "Internet Explorer"
                                        eBackupKind = enmBackupKind.InternetExplore
                                        backupKind = "IE"
                                    Case "Firefox"
                                        eBackupKind = enmBackupKind.Firefox
                                        backupKind = "FF"
                                    Case "Chrome"
                                        eBackupKind = enmBackupKind.GoogleChrome
                                        backupKind = "GC"
                                    Case "Microsoft Edge"
                                        eBackupKind = enmBackupKind.MicrosoftEdge
                                        backupKind = "EG"
                                    Case Else
                                        eBackupKind = enmBackupKind.不明
                                        backupKind = ""
                                End Select
                            ' Under any other parent, only the secret-folder item is recognised.
                            Case Else
                                Select Case node.Text
                                    Case "シークレットフォルダー"
                                        eBackupKind = enmBackupKind.シークレットフォルダー
                                        backupKind = "SF"
                                    Case Else
                                        eBackupKind = enmBackupKind.不明
                                        backupKind = ""
                                End Select
                        End Select
                    ' On the folder tab, every node gets the same multi-instance kind, and the
                    ' node's Name serves as its code.
                    Case KeywordFolder
                        eBackupKind = enmBackupKind.フォルダから選択のインスタンスが複数
                        backupKind = node.Name
                End Select
            End If
        Catch ex As Exception
            MessageBox.Show(Me, Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & Reflection.MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region

#Region "inputコントロール設定"
    ''' <summary>
    ''' Shows or hides the main groups according to isEnabled, touching the shell group only in FS
    ''' modes, then adjusts the controls per node. For a child node it first hides and disables the
    ''' generation, delete, interval, VSS, schedule and password controls, then re-shows some of
    ''' them depending on the parent's text. A root node hides the reject and subordination buttons.
    ''' A Nothing node throws at the Parent check and is reported in the message box.
    ''' </summary>
    Private Sub SetInputControlEnabled(ByVal isEnabled As Boolean, ByVal node As TreeNode)
        Try
            grpBoxBackupMethod.Enabled = isEnabled
            grpBoxBackupMethod.Visible = isEnabled
            grpBoxSaveDel.Enabled = isEnabled
            grpBoxSaveDel.Visible = isEnabled

            If (_eModeAct = enmActMode.FS) Or (_eModeAct = enmActMode.FSPro) Then
                grpBoxShell.Enabled = isEnabled
                grpBoxShell.Visible = isEnabled
            End If

            If node.Parent IsNot Nothing Then
                lblFix83.Visible = False
                lblSaveGen.Visible = False
                cmbDelMethod.Enabled = False
                cmbDelMethod.Visible = False
                '世代作成
                chbLeaveGen.Enabled = False
                chbLeaveGen.Visible = False
                '間隔
                numUpDownInterval.Enabled = False
                lblInterval.Enabled = False
                chbVSS.Enabled = False
                chbVSS.Visible = False

                '*****Schedule
                btnSchedule.Enabled = False
                btnPassword.Enabled = False

                ' Parents named メール, インターネット and その他 keep the reset state. In PC modes they also
                ' hide the reject-file button, and その他 additionally hides the save/delete group
                ' and VSS.
                Select Case node.Parent.Text
                    Case "メール"
                        If (_eModeAct = enmActMode.PC) Or (_eModeAct = enmActMode.PCPro) Then
                            btnRejectFile.Enabled = False
                            btnRejectFile.Visible = False
                        End If


                    Case "インターネット"
                        If (_eModeAct = enmActMode.PC) Or (_eModeAct = enmActMode.PCPro) Then
                            btnRejectFile.Enabled = False
                            btnRejectFile.Visible = False
                        End If

                    Case "その他"
                        If (_eModeAct = enmActMode.PC) Or (_eModeAct = enmActMode.PCPro) Then
                            btnRejectFile.Enabled = False
                            btnRejectFile.Visible = False
                            grpBoxSaveDel.Enabled = False
                            grpBoxSaveDel.Visible = False
                            chbVSS.Enabled = False
                            chbVSS.Visible = False
                        End If
                    ' Any other parent brings back the generation and delete controls; the
                    ' subordination button appears only when the folder tab is active.
                    Case Else
                        lblFix83.Visible = True
                        lblSaveGen.Visible = True
                        cmbDelMethod.Enabled = True
                        cmbDelMethod.Visible = True
                        '世代作成
                        chbLeaveGen.Enabled = True
                        chbLeaveGen.Visible = True

                        If node.Level >= 1 Then
                            btnRejectFile.Enabled = True
                            btnRejectFile.Visible = True
                            If Me.TabControlBackupFrom.SelectedTab.Text = KeywordFolder Then
                                btnSubordination.Enabled = True
                                btnSubordination.Visible = True
                            End If
                        Else
                            btnRejectFile.Enabled = False
                            btnRejectFile.Visible = True
                            btnSubordination.Enabled = False
                            btnSubordination.Visible = False
                        End If


                        ' A node under FIX_SFS hides the base panel, the save/delete and shell
                        ' groups and VSS, and it forces encryption checked and locked.
                        If node.Parent.Text = FIX_SFS Then  'sfs
                            PanelBase.Enabled = False
                            PanelBase.Visible = False
                            grpBoxSaveDel.Enabled = False
                            grpBoxSaveDel.Visible = False
                            chbVSS.Enabled = False
                            chbVSS.Visible = False
                            '******cloud
                            chbEncryption.Checked = True
                            chbEncryption.Enabled = False
                            '*****cloud

                            grpBoxSaveDel.Enabled = False
                            grpBoxSaveDel.Visible = False
                            grpBoxShell.Enabled = False
                            grpBoxShell.Visible = False

                        End If
                End Select
            Else
                ' A root node offers no reject or subordination actions, and in FS modes no shell
                ' settings.
                btnRejectFile.Enabled = False
                btnRejectFile.Visible = False
                btnSubordination.Enabled = False
                btnSubordination.Visible = False
                If (_eModeAct = enmActMode.FS) Or (_eModeAct = enmActMode.FSPro) Then
                    grpBoxShell.Enabled = False
                    grpBoxShell.Visible = False
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Me, Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & Reflection.MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "TabControlBackupFrom_SelectedIndexChanged"
    ''' <summary>
    ''' On a tab change, finds the clsSetting for the node selected in the newly shown tree,
    ''' re-selects that node, and loads the setting with SetSettings if one was found. Index 0 is
    ''' treated as the category tab, and any other index as the folder tab.
    ''' </summary>
    Private Sub TabControlBackupFrom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControlBackupFrom.SelectedIndexChanged
        Try
            Dim t As clsSetting = Nothing
            If Me.TabControlBackupFrom.SelectedIndex = 0 Then
                btnSubordination.Visible = False
                btnSubordination.Enabled = False
                If (TreeViewCategory.SelectedNode IsNot Nothing) Then
                    If (TreeViewCategory.SelectedNode.Level = 1) Then
                        ' A value of -1 means not found; t then stays Nothing and SetSettings is
                        ' skipped.
                        Dim backupKindIndex As Integer = -1
                        '文字列で比較
                        Select Case True
                            ' Library settings are found by comparing each entry's BackupKind name
                            ' with the node's Name. Only slots 0 to 4 are searched, so the library
                            ' entries must sit in that range of tSetting.
                            Case TreeViewCategory.SelectedNode.Parent Is TreeViewCategory.Nodes(0)   'ライブラリ
                                For icnt As Integer = 0 To 4
                                    If _tSeparateSetting.tSetting(icnt).BackupKind.ToString() = TreeViewCategory.SelectedNode.Name Then
                                        backupKindIndex = icnt
                                        Exit For
                                    End If
                                Next
                            ' Mail and Internet nodes (under Nodes(1) and Nodes(2)) are matched by
                            ' the key from GetMailerBrowerKey, searching from slot 5 to the end. A
                            ' node under any other category leaves the index at -1.
                            Case TreeViewCategory.SelectedNode.Parent Is TreeViewCategory.Nodes(1) OrElse TreeViewCategory.SelectedNode.Parent Is TreeViewCategory.Nodes(2)
                                Dim m As String = TreeViewCategory.SelectedNode.Text
                                Dim j As Integer = 0

                                Dim mailBrowserKey As String = GetMailerBrowerKey(m, j)
                                For i As Integer = 5 To _tSeparateSetting.tSetting.Count - 1
                                    If _tSeparateSetting.tSetting(i).BackupKind.ToString() = mailBrowserKey Then
                                        backupKindIndex = i
                                        Exit For
                                    End If

                                Next
                        End Select
                        If 0 <= backupKindIndex Then
                            t = _tSeparateSetting.tSetting(backupKindIndex)
                        End If

                    End If
                End If

                If (TreeViewCategory.SelectedNode IsNot Nothing) Then
                    Dim oTree As TreeNode = TreeViewCategory.SelectedNode
                    ' A level-0 node is a category header: the setting panel is hidden and lblMsg
                    ' is shown instead.
                    If TreeViewCategory.SelectedNode.Level = 0 Then 'exclude category
                        PanelSetting.Visible = False
                        lblMsg.Visible = True

                    Else
                        PanelSetting.Visible = True
                        lblMsg.Visible = False
                        ' Clearing the selection first makes the reassignment a real change, so
                        ' the tree raises its selection events again for the same node.
                        TreeViewCategory.SelectedNode = Nothing
                        TreeViewCategory.SelectedNode = oTree

                    End If
                End If

            Else
                ' The folder tab always offers the subordination button.
                btnSubordination.Visible = True 'subordinated inst
                btnSubordination.Enabled = True
                If (TreeViewFolder.SelectedNode IsNot Nothing) Then
                    ' The folder tree keeps each node's clsSetting in Tag. A Nothing Tag leaves t
                    ' Nothing and skips the load, and a Tag of another type makes DirectCast throw
                    ' into the Catch.
                    t = DirectCast(TreeViewFolder.SelectedNode.Tag, clsSetting)
                End If
                'UPD20130505
                If (TreeViewFolder.SelectedNode IsNot Nothing) Then
                    Dim oTree As TreeNode = TreeViewFolder.SelectedNode
                    If TreeViewFolder.SelectedNode.Level = 0 Then 'exclude category
                        PanelSetting.Visible = False
                        lblMsg.Visible = True

                    Else
                        PanelSetting.Visible = True
                        lblMsg.Visible = False
                        ' Same clear-then-restore step as on the category tab, so selection
                        ' handling runs again for the folder node.
                        TreeViewFolder.SelectedNode = Nothing
                        TreeViewFolder.SelectedNode = oTree

                    End If
                End If
            End If

            ' Called after the re-selection, so the values from t are the last ones written to the
            ' controls.
            If t IsNot Nothing Then
                Call SetSettings(t)
            End If

        Catch ex As Exception
            MessageBox.Show(Me, Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & Reflection.MethodBase.GetCurrentMethod().Name & vbCrLf & ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region
End Class

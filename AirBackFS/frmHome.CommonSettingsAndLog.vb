' Loads the settings screens and the log viewer screens of the form. The settings loaders fill
' controls from _SettingMain, _SettingsSeparate, a registry key and an INI file under the common
' application data folder. PrepareLogBackupOrRestore and PrepareLogOperation scan _LogPath for
' dated status or log files, list the days in a combo box and select the newest one. The Disp
' methods then render the chosen day, and ProcCommPrev/ProcCommNext step through the days.
' PrepareLogBackupOrRestore must run before DispLogBackupOrRestore for the same mode, because it
' allocates and fills the monitor array that the display method indexes.
Imports Microsoft.Win32
Imports System.IO
Imports CommonVB

Partial Public Class frmHome
    Inherits Form


    ''' <summary>
    ''' Copies the common settings into the controls. The rejected-extension list is rebuilt from
    ''' scratch. The speed and auto-completer sliders and the two flag checkboxes come from the
    ''' first separate setting that has at least one tSetting entry. If the array exists but no
    ''' element has entries, those four controls keep their previous values.
    ''' </summary>
    Private Sub SetCommon1Data()

        Try

            'チェックボックス共有オプション
            chkBoxRejectHide.Checked = _SettingMain.IsRejectHideFile
            ' The two radio buttons mirror one Boolean, so exactly one of them is set.
            rdbGeneration1.Checked = _SettingMain.IsOneGeneration
            rdbGeneration2.Checked = Not _SettingMain.IsOneGeneration

            'テキストボックス共通設定
            ListBoxExt.Items.Clear()
            For Each Ext As String In _SettingMain.RejectFileName
                ' Entries are tested after trimming but added untrimmed, so "  " is skipped while
                ' " tmp" is listed with its leading space.
                If Ext.Trim <> "" Then
                    ListBoxExt.Items.Add(Ext)
                End If
            Next


            'ログ保存場所
            txtSaveLogPath.Text = _LogPath
            ' NumericUpDown.Value and TrackBar.Value throw ArgumentOutOfRangeException for values
            ' outside Minimum..Maximum. Such a value ends up in the Catch block below.
            nudSaveInterval.Value = _SettingMain.SaveLogInterval

            'トラックバー共通設定
            TrackBarLv.Value = _LogLv

            If _SettingsSeparate IsNot Nothing Then
                'トラックバー個別設定
                For ix As Integer = 0 To _SettingsSeparate.Length - 1
                    ' Only tSetting(0) of a matching element is read, and Exit For stops at the
                    ' first match, so later separate settings never affect these controls.
                    If _SettingsSeparate(ix).tSetting.Count > 0 Then
                        TrackBarSpeed.Value = _SettingsSeparate(ix).tSetting(0).BackupSpeed
                        TrackBarAutoCompleter.Value = _SettingsSeparate(ix).tSetting(0).AutoCompleter

                        'チェックボックス共通設定
                        If _SettingsSeparate(ix).tSetting(0).TimeStampFAT = 0 Then
                            ' Any nonzero TimeStampFAT or DriveLetter value, not only 1, checks
                            ' the box.
                            chkBoxTimeStampFAT.Checked = False
                        Else
                            chkBoxTimeStampFAT.Checked = True
                        End If
                        If _SettingsSeparate(ix).tSetting(0).DriveLetter = 0 Then
                            chkBoxDriveLetter.Checked = False
                        Else
                            chkBoxDriveLetter.Checked = True
                        End If
                        Exit For
                    End If
                Next

            Else
                ' These defaults apply only when no separate settings are loaded at all (the array
                ' is Nothing).
                TrackBarSpeed.Value = 3 '高速モード
                TrackBarAutoCompleter.Value = 2

                '1-3. チェックボックス共通設定
                chkBoxTimeStampFAT.Checked = False
                chkBoxDriveLetter.Checked = False
            End If

            txtAddExt.Text = ""
        Catch ex As Exception
            ' Every method here except CheckBeforeScrSetting ends the same way: it writes a
            ' Sys/Err log entry with the form and method name, then rethrows an
            ' ApplicationException whose text is "<method name>:<original message>". The original
            ' exception is not attached as an inner exception.
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Sys, Now, AccessLog.AccessLog.enmMessageLevel.Err, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Clears the three password-change boxes, reads a value from a current-user registry key, and
    ''' loads the service account section of the INI file into the account controls.
    ''' </summary>
    Private Sub SetCommon2Data()

        Try

            txtOldPassword.Text = ""
            txtNewPassword.Text = ""
            txtNewPasswordR.Text = ""

            Dim sPass As String = ""
            ' The key is opened read-only. A missing key returns Nothing, so the value stays "".
            ' The key is closed right after the read.
            Dim regKey As Microsoft.Win32.RegistryKey = Registry.CurrentUser.OpenSubKey("Software\RI\RX77C-111", False)
            If regKey IsNot Nothing Then
                sPass = CType(regKey.GetValue("PW", ""), String)
                regKey.Close()
            End If

            ' The INI path is built from the executable name. For an executable named
            ' AirBackFS.exe it becomes <CommonApplicationData>\RI\AirBackFS\AirBackFS.ini.
            ' SetCommon3Data builds the same path.
            Dim sDirTmp As String = System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData), "RI\" & System.IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath))
            Dim sIniFileNamepath As String = System.IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath) & ".ini"
            sIniFileNamepath = System.IO.Path.Combine(sDirTmp, sIniFileNamepath)

            'ｻｰﾋﾞｽまたはアカウント選択
            Select Case CommonFunc.ReadIntegerFromIni(sIniFileNamepath, "Service", "UseAccount", 0)
                ' A missing UseAccount key reads as 0 and selects the first radio button. Values
                ' other than 0 and 1 leave both radio buttons as they were.
                Case 0
                    rdbUseAccount1.Checked = True
                Case 1
                    rdbUseAccount2.Checked = True
            End Select

            'ドメイン名 
            txtDomainName.Text = CommonFunc.ReadStringFromIni(sIniFileNamepath, "Service", "Domain", "")

            'アカウント名
            txtAccountName.Text = CommonFunc.ReadStringFromIni(sIniFileNamepath, "Service", "Account", "")

            'アカウントパスワード
            Dim sTmp As String = CommonFunc.ReadStringFromIni(sIniFileNamepath, "Service", "Passwd", "")
            ' The buffer is sized to the stored text length. CommonFunc.EzCrypt is handed the
            ' stored text and the buffer's first element. The buffer is then read as ASCII, and
            ' trailing NUL bytes are trimmed, so an unused tail of the buffer does not appear in
            ' the box.
            If sTmp <> "" Then
                'パスワード複合処理
                Dim ctext(sTmp.Length - 1) As Byte
                CommonFunc.EzCrypt(sTmp, ctext(0))
                txtAccountPass.Text = System.Text.Encoding.ASCII.GetString(ctext).TrimEnd(Chr(0))
            Else
                txtAccountPass.Text = ""
            End If

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Sys, Now, AccessLog.AccessLog.enmMessageLevel.Err, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Loads the Mail section of the INI file into the mail settings controls. Each Select Case
    ''' acts only on the values it lists. A missing key reads as "" and matches no case, so that
    ''' control keeps whatever state it had before.
    ''' </summary>
    Private Sub SetCommon3Data()

        Try

            Dim sDirTmp As String = System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData), "RI\" & System.IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath))
            Dim sIniFileNamepath As String = System.IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath) & ".ini"
            sIniFileNamepath = System.IO.Path.Combine(sDirTmp, sIniFileNamepath)

            'サーバー名
            txtServerName.Text = CommonFunc.ReadStringFromIni(sIniFileNamepath, "Mail", "ServerName", "")
            'ポート番号
            txtServerPort.Text = CommonFunc.ReadStringFromIni(sIniFileNamepath, "Mail", "ServerPort", "")

            'ユーザー名・パスワード使用
            Select Case CommonFunc.ReadStringFromIni(sIniFileNamepath, "Mail", "UseUserNameAndPasswd", "")
                ' "0" unchecks authentication and blanks the user and password boxes. "1" loads
                ' both. Any other value leaves the checkbox and both boxes untouched.
                Case "0"
                    chkBoxUseSecurity.Checked = False
                    txtSecurityUser.Text = ""
                    txtSecurityPass.Text = ""
                Case "1"
                    chkBoxUseSecurity.Checked = True
                    txtSecurityUser.Text = CommonFunc.ReadStringFromIni(sIniFileNamepath, "Mail", "UserName", "")

                    Dim sTmp As String = CommonFunc.ReadStringFromIni(sIniFileNamepath, "Mail", "UserPass", "")
                    ' An empty stored password shows as blank. Otherwise it goes through the same
                    ' EzCrypt/ASCII/NUL-trim steps as the service account password.
                    If sTmp = "" Then
                        txtSecurityPass.Text = ""
                    Else
                        'パスワード複合処理
                        Dim ctext(sTmp.Length - 1) As Byte
                        CommonFunc.EzCrypt(sTmp, ctext(0))
                        txtSecurityPass.Text = System.Text.Encoding.ASCII.GetString(ctext).TrimEnd(Chr(0))
                    End If

            End Select

            '証明書検証 
            Select Case CommonFunc.ReadStringFromIni(sIniFileNamepath, "Mail", "UseProtectedAttestation", "")
                Case "0"
                    chkBoxAttestation.Checked = False
                Case "1"
                    chkBoxAttestation.Checked = True
            End Select
            ' When the KindAttestation key is missing or empty, the selection is left as it was.
            Dim sKindAttestation As String = CommonFunc.ReadStringFromIni(sIniFileNamepath, "Mail", "KindAttestation", "")
            If sKindAttestation <> "" Then
                ' The value is used directly as a list index: "2" selects the third entry.
                ' Non-numeric text makes CInt throw InvalidCastException, and an index past the
                ' item count throws ArgumentOutOfRangeException. Either error reaches the Catch
                ' block.
                cmbSelAttestation.SelectedIndex = CInt(sKindAttestation)
            End If

            'メール送信アドレス
            txtAddrSend.Text = CommonFunc.ReadStringFromIni(sIniFileNamepath, "Mail", "FromAddr", "")
            txtAddrRecv1.Text = CommonFunc.ReadStringFromIni(sIniFileNamepath, "Mail", "ToAddr1", "")
            txtAddrRecv2.Text = CommonFunc.ReadStringFromIni(sIniFileNamepath, "Mail", "ToAddr2", "")
            txtAddrRecv3.Text = CommonFunc.ReadStringFromIni(sIniFileNamepath, "Mail", "ToAddr3", "")
            ' The mapping runs in reverse order: "2" selects rdbReport1, "1" selects rdbReport2
            ' and "0" selects rdbReport3.
            Select Case CommonFunc.ReadStringFromIni(sIniFileNamepath, "Mail", "Level", "")
                Case "2"
                    rdbReport1.Checked = True
                Case "1"
                    rdbReport2.Checked = True
                Case "0"
                    rdbReport3.Checked = True
            End Select
            ' A missing key defaults to "00:00". "HH:MM" splits into {"HH", "MM"}. Any parts after
            ' a second colon are ignored, so "07:30:15" sets hour 07 and minute 30.
            Dim sTime As String = CommonFunc.ReadStringFromIni(sIniFileNamepath, "Mail", "Sendtime", "00:00")
            Dim sSplTime() As String
            ' Sendtime must be "HH:MM". A value without a colon makes sSplTime(1) throw, which is
            ' logged and passed on, so the minute box keeps its previous text.
            sSplTime = Split(sTime, ":")
            cmbSendHH.Text = sSplTime(0)
            cmbSendMM.Text = sSplTime(1)


        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Sys, Now, AccessLog.AccessLog.enmMessageLevel.Err, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Moves a day combo box back by one and updates the buttons. At index 0 the index does not
    ''' move and Prev is disabled. Next is always enabled afterwards. Example: with 3 items at index
    ''' 1, the index becomes 0 and Prev is disabled. With no selection (-1), the index is left alone
    ''' and both buttons end up enabled.
    ''' </summary>
    Private Sub ProcCommPrev(ByVal btnPrev As Button, ByVal btnNext As Button, ByVal cmbTmp As ComboBox)

        Try

            If cmbTmp.SelectedIndex > 0 Then
                cmbTmp.SelectedIndex -= 1
            End If

            If cmbTmp.SelectedIndex = 0 Then
                btnPrev.Enabled = False
            Else
                btnPrev.Enabled = True
            End If
            btnNext.Enabled = True

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Sys, Now, AccessLog.AccessLog.enmMessageLevel.Err, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Mirror of ProcCommPrev. With 3 items at index 1, the index becomes 2 and Next is disabled.
    ''' For an empty combo box, Count - 1 is -1, which equals SelectedIndex, so Next is disabled and
    ''' Prev is enabled.
    ''' </summary>
    Private Sub ProcCommNext(ByVal btnNext As Button, ByVal btnPrev As Button, ByVal cmbTmp As ComboBox)

        Try
            If cmbTmp.SelectedIndex < cmbTmp.Items.Count - 1 Then
                cmbTmp.SelectedIndex += 1
            End If

            If cmbTmp.SelectedIndex = cmbTmp.Items.Count - 1 Then
                btnNext.Enabled = False
            Else
                btnNext.Enabled = True
            End If
            btnPrev.Enabled = True

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Sys, Now, AccessLog.AccessLog.enmMessageLevel.Err, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the backup (Bk) or restore (Rt) log view. It clears the day list and the existing
    ''' monitors, then collects the dates from the matching .status files in _LogPath. It recreates
    ''' one tab with a new UserStatusMonitor per tSeparateFile entry, stores each monitor in the
    ''' mode's array, and finally selects the newest day.
    ''' </summary>
    Private Sub PrepareLogBackupOrRestore(ByVal eLogMode As CommonFunc.enmLogMode)

        Dim objFld As DirectoryInfo
        Dim lstDateWork As New List(Of String)
        Dim objStsMon As UserStatusMonitor

        Try
            Select Case eLogMode
                Case CommonFunc.enmLogMode.Bk
                    cmbPanel7SelectDay.Items.Clear()
                    ' The old monitors are cleared before the array is reallocated further down.
                    If _StatusMonitorBk IsNot Nothing Then
                        For ix As Integer = 0 To _StatusMonitorBk.Length - 1 Step 1
                            If _StatusMonitorBk(ix) IsNot Nothing Then
                                _StatusMonitorBk(ix).ClearData()
                            End If
                        Next
                    End If

                Case CommonFunc.enmLogMode.Rt
                    cmbPanel8SelectDay.Items.Clear()
                    If _StatusMonitorRt IsNot Nothing Then
                        For ix As Integer = 0 To _StatusMonitorRt.Length - 1 Step 1
                            If _StatusMonitorRt(ix) IsNot Nothing Then
                                _StatusMonitorRt(ix).ClearData()
                            End If
                        Next
                    End If
            End Select

            '---statusファイルからファイル一覧の問い合わせ　バックアップ
            objFld = New DirectoryInfo(CommonFunc.AddFolderSlash(_LogPath))
            ' If _LogPath does not exist, GetFiles throws, and nothing after this point runs. The
            ' day list and the monitors stay cleared, but the tabs are not rebuilt.
            For Each objInfo As FileInfo In objFld.GetFiles()
                If Path.GetExtension(objInfo.Name).ToLower = ".status" Then
                    Select Case eLogMode
                        Case CommonFunc.enmLogMode.Bk
                            ' A name ending in ".status" has at least seven characters, so
                            ' Substring(0, 3) always has room. The extension test ignores case,
                            ' but the prefix test does not, so "BK_..." is not matched.
                            If objInfo.Name.Substring(0, 3) = "bk_" Then
                                ' For "bk_yyyyMMdd.status" this leaves "yyyyMMdd". Replace removes
                                ' every "bk_" in the name, not only the prefix.
                                lstDateWork.Add(Path.GetFileNameWithoutExtension(objInfo.Name).Replace("bk_", ""))
                            End If
                        Case CommonFunc.enmLogMode.Rt
                            If objInfo.Name.Substring(0, 3) = "rt_" Then
                                lstDateWork.Add(Path.GetFileNameWithoutExtension(objInfo.Name).Replace("rt_", ""))
                            End If
                        Case Else
                            Continue For
                    End Select
                End If
            Next
            ' With no dated files the steps below still rebuild the tabs and disable the
            ' Prev/Next buttons.

            '日付順にソート
            lstDateWork.Sort()
            For Each strDate As String In lstDateWork
                Select Case eLogMode
                    Case CommonFunc.enmLogMode.Bk
                        ' "yyyyMMdd" becomes "yyyy/MM/dd". A stem shorter than eight characters
                        ' makes Substring throw, which aborts the rebuild through the Catch block.
                        cmbPanel7SelectDay.Items.Add(strDate.Substring(0, 4) & "/" & strDate.Substring(4, 2) & "/" & strDate.Substring(6, 2))
                    Case CommonFunc.enmLogMode.Rt
                        cmbPanel8SelectDay.Items.Add(strDate.Substring(0, 4) & "/" & strDate.Substring(4, 2) & "/" & strDate.Substring(6, 2))
                End Select
            Next

            Select Case eLogMode
                Case CommonFunc.enmLogMode.Bk
                    ' Tabs are removed from the last index down, so each RemoveAt index is still
                    ' valid when it is used.
                    For ix As Integer = TabControlLogBk.TabPages.Count - 1 To 0 Step -1
                        TabControlLogBk.TabPages.RemoveAt(ix)
                    Next

                Case CommonFunc.enmLogMode.Rt
                    For ix As Integer = TabControlLogRt.TabPages.Count - 1 To 0 Step -1
                        TabControlLogRt.TabPages.RemoveAt(ix)
                    Next

            End Select

            objStsMon = Nothing
            Select Case eLogMode
                Case CommonFunc.enmLogMode.Bk
                    ' ReDim without Preserve drops the old monitor references. A count of 0 gives
                    ' ReDim (-1), which is an empty array.
                    ReDim _StatusMonitorBk(_SettingMain.tSeparateFile.Count - 1)

                Case CommonFunc.enmLogMode.Rt
                    ReDim _StatusMonitorRt(_SettingMain.tSeparateFile.Count - 1)
            End Select

            ' _SettingsSeparate is indexed in step with tSeparateFile, so it must be non-Nothing
            ' and hold at least as many entries in the same order.
            For ix As Integer = 0 To _SettingMain.tSeparateFile.Count - 1

                Select Case eLogMode
                    Case CommonFunc.enmLogMode.Bk
                        objStsMon = New UserStatusMonitor(CommonFunc.enmLogMode.Bk, _
                                                          _SettingMain.tSeparateFile(ix).index, _
                                                          _SettingMain.tSeparateFile(ix).BackupToFolder, _
                                                          _SettingsSeparate(ix).tSetting)
                        ' All tabs were removed before the loop, so the tab just added sits at
                        ' index ix. The tab text is the backup folder.
                        TabControlLogBk.TabPages.Add(_SettingMain.tSeparateFile(ix).BackupToFolder)
                        TabControlLogBk.TabPages(ix).Controls.Add(objStsMon)
                        TabControlLogBk.TabPages(ix).BackColor = Color.WhiteSmoke
                        objStsMon.Parent = TabControlLogBk.TabPages(ix)


                    Case CommonFunc.enmLogMode.Rt
                        objStsMon = New UserStatusMonitor(CommonFunc.enmLogMode.Rt, _
                                                          _SettingMain.tSeparateFile(ix).index, _
                                                          _SettingMain.tSeparateFile(ix).BackupToFolder, _
                                                          _SettingsSeparate(ix).tSetting)
                        TabControlLogRt.TabPages.Add(_SettingMain.tSeparateFile(ix).BackupToFolder)
                        TabControlLogRt.TabPages(ix).Controls.Add(objStsMon)
                        TabControlLogRt.TabPages(ix).BackColor = Color.WhiteSmoke
                        objStsMon.Parent = TabControlLogRt.TabPages(ix)

                End Select

                objStsMon.Left = 0
                objStsMon.Top = 2
                objStsMon.DispRowHeader()

                '値を待避
                Select Case eLogMode
                    Case CommonFunc.enmLogMode.Bk
                        _StatusMonitorBk(ix) = objStsMon
                    Case CommonFunc.enmLogMode.Rt
                        _StatusMonitorRt(ix) = objStsMon
                End Select
            Next

            Select Case eLogMode
                Case CommonFunc.enmLogMode.Bk
                    If cmbPanel7SelectDay.Items.Count > 0 Then
                        ' The list is sorted oldest first, so the last item is the newest day.
                        ' Setting SelectedIndex raises the combo box's SelectedIndexChanged event.
                        cmbPanel7SelectDay.SelectedIndex = cmbPanel7SelectDay.Items.Count - 1
                    Else
                        'ログが０件
                        btnPanel7Prev.Enabled = False
                        btnPanel7Next.Enabled = False
                    End If
                Case CommonFunc.enmLogMode.Rt
                    If cmbPanel8SelectDay.Items.Count > 0 Then
                        cmbPanel8SelectDay.SelectedIndex = cmbPanel8SelectDay.Items.Count - 1
                    Else
                        'ログが０件
                        btnPanel8Prev.Enabled = False
                        btnPanel8Next.Enabled = False
                    End If
            End Select

            ' Exit Sub still runs the Finally block.
            lstDateWork = Nothing
            Exit Sub

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Sys, Now, AccessLog.AccessLog.enmMessageLevel.Err, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        Finally
            lstDateWork = Nothing
            objFld = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Builds the day list for the operation log from the ".log" files in _LogPath that contain
    ''' "op_". Unlike the backup view, no tabs or monitors are involved.
    ''' </summary>
    Private Sub PrepareLogOperation()

        Dim objFld As DirectoryInfo
        Dim lstDateWork As New List(Of String)

        Try
            cmbPanel9SelectDay.Items.Clear()

            '---logファイルから日付の問い合わせ
            objFld = New DirectoryInfo(CommonFunc.AddFolderSlash(_LogPath))
            For Each objInfo As FileInfo In objFld.GetFiles()
                ' IndexOf matches "op_" anywhere in the name, not only as a prefix. Replace then
                ' strips every occurrence, so "op_yyyyMMdd.log" gives "yyyyMMdd".
                If Path.GetExtension(objInfo.Name).ToLower = ".log" AndAlso _
                    objInfo.Name.IndexOf("op_") >= 0 Then

                    lstDateWork.Add(Path.GetFileNameWithoutExtension(objInfo.Name).Replace("op_", ""))
                End If
            Next

            '日付順にソート
            lstDateWork.Sort()
            For Each strDate As String In lstDateWork
                ' The same eight-character requirement applies here as in
                ' PrepareLogBackupOrRestore.
                cmbPanel9SelectDay.Items.Add(strDate.Substring(0, 4) & "/" & strDate.Substring(4, 2) & "/" & strDate.Substring(6, 2))
            Next
            If cmbPanel9SelectDay.Items.Count > 0 Then
                'ログの最終日付（最新状態）を表示
                cmbPanel9SelectDay.SelectedIndex = cmbPanel9SelectDay.Items.Count - 1
            Else
                'ログが０件
                btnPanel9Prev.Enabled = False
                btnPanel9Next.Enabled = False
            End If

            Exit Sub

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Sys, Now, AccessLog.AccessLog.enmMessageLevel.Err, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        Finally
            lstDateWork = Nothing
            objFld = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Sends the chosen day to every monitor of the mode, together with that entry's BackupToFolder
    ''' after CommonFunc.ChangeWithoutEndOfYen. The monitor array must have been built by
    ''' PrepareLogBackupOrRestore with the current tSeparateFile count. A Nothing array or a shorter
    ''' array throws, and the error reaches the Catch block.
    ''' </summary>
    Private Sub DispLogBackupOrRestore(ByVal eLogMode As CommonFunc.enmLogMode, ByVal dtDisp As DateTime)

        Try
            Select Case eLogMode
                Case CommonFunc.enmLogMode.Bk
                    For ix As Integer = 0 To _SettingMain.tSeparateFile.Count - 1
                        _StatusMonitorBk(ix).SetData(eLogMode, dtDisp, CommonFunc.ChangeWithoutEndOfYen(_SettingMain.tSeparateFile(ix).BackupToFolder))
                    Next
                Case CommonFunc.enmLogMode.Rt
                    For ix As Integer = 0 To _SettingMain.tSeparateFile.Count - 1
                        _StatusMonitorRt(ix).SetData(eLogMode, dtDisp, CommonFunc.ChangeWithoutEndOfYen(_SettingMain.tSeparateFile(ix).BackupToFolder))
                    Next
            End Select

        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Sys, Now, AccessLog.AccessLog.enmMessageLevel.Err, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Reads the operation log records for dtDisp through _AccessLog.ReadLogVar, using the date
    ''' formatted as yyyyMMdd, then refills ListViewTmp with one row per record: level text, event
    ''' time, and source file plus an optional message.
    ''' </summary>
    Private Sub DispLogOperation(ByVal dtDisp As DateTime, ByVal ListViewTmp As ListView)

        Dim logRecords() As AccessLog.AccessLog.typLogRecordVar = Nothing
        Dim cntList As Integer
        Dim msg As String

        Try

            _AccessLog.ReadLogVar(AccessLog.AccessLog.enmLogKind.Op, _
                                                      0, _
                                                      logRecords, _
                                                      0, _
                                                      -1, _
                                                      dtDisp.ToString("yyyyMMdd"), _
                                                      "" _
                                                      )

            Me.SuspendLayout()
            ListViewTmp.Items.Clear()
            ' A Nothing or empty result leaves the ListView cleared and empty.
            If logRecords Is Nothing OrElse logRecords.Length = 0 Then
            Else
                cntList = 0
                msg = ""

                For intCount As Integer = logRecords.Length - 1 To 0 Step -1
                    With ListViewTmp
                        ' cntList is the row just appended. Records are read from the end of
                        ' logRecords, so the last record returned appears first.
                        .Items.Add(ChgMsgLevelToString(logRecords(intCount).MessageLevel, ""))
                        ' The message level is used directly as the row image index, so the
                        ' ListView's image list must be ordered by level value.
                        .Items(cntList).ImageIndex = logRecords(intCount).MessageLevel
                        .Items(cntList).SubItems.Add(logRecords(intCount).DateEvent)
                        msg = ""
                        ' Only a nonzero runtime error code adds an OS message. Otherwise the
                        ' third column is the file name followed by a space.
                        If logRecords(intCount).RunTimeErrCode <> 0 Then msg = _AccessLog.GetCodeToMsgFromOS(logRecords(intCount).RunTimeErrCode)
                        .Items(cntList).SubItems.Add(logRecords(intCount).SrcFileName & " " & msg)
                    End With
                    cntList = cntList + 1
                Next 'intCount
            End If
            Me.ResumeLayout()


        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.Sys, Now, AccessLog.AccessLog.enmMessageLevel.Err, Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Decides whether a screen change may go ahead. It returns True to proceed (nothing pending,
    ''' or the user agrees to discard) and False to stay. When eScrMode equals eCmpMode, the result
    ''' is IsRevMode, so a plain call without that argument returns False. Modes not listed below
    ''' return True without any check.
    ''' </summary>
    Private Function CheckBeforeScrSetting(ByVal eScrMode As enmScrMode, _
                                           ByVal eCmpMode As enmScrMode, _
                                           Optional ByVal IsRevMode As Boolean = False) As Boolean
        '変更前のScrModeと変更後のScrModeを比較し、変更されていたら破棄するかのチェックを行う

        Dim cntSeq As Integer
        Dim IsChanged As Boolean

        If eScrMode = eCmpMode Then Return IsRevMode

        IsChanged = False
        Select Case eScrMode
            Case enmScrMode.BackupMode  'バックアップタブ設定
                cntSeq = 0
                For Each tabTmp As TabPage In TabBackup.TabPages
                    For Each ctlTmp As Control In tabTmp.Controls
                        ' The match uses the exact runtime type name, so a subclass of
                        ' SettingBackup.SettingBackup would not be matched.
                        If ctlTmp.GetType.ToString = "SettingBackup.SettingBackup" Then
                            IsChanged = CType(ctlTmp, SettingBackup.SettingBackup).IsChanged
                            If IsChanged = True Then
                                ' The first tab holding a changed SettingBackup is brought to the
                                ' front, so the prompt below refers to a visible page. The outer
                                ' Exit For keeps cntSeq at that tab's index.
                                TabBackup.SelectedIndex = cntSeq
                                Exit For

                            End If
                        End If
                    Next
                    If IsChanged = True Then Exit For
                    cntSeq = cntSeq + 1
                Next

            Case enmScrMode.OptionMode1 'オプション管理者設定
                ' OptionMode1 checks flag 0 and OptionMode3 checks flag 3.
                IsChanged = _isOptionChanged(0)

            Case enmScrMode.OptionMode2              'オプションセキュリティ設定
                ' Security mode counts as changed when either flag 1 or flag 2 is set.
                IsChanged = _isOptionChanged(1) Or _isOptionChanged(2)

            Case enmScrMode.OptionMode3 'オプションメール送信設定
                IsChanged = _isOptionChanged(3)

            Case Else
                Return True   '変更なし
        End Select

        ' _isPushedDeleteTab forces the prompt even when no control reports a change.
        If IsChanged = False AndAlso _isPushedDeleteTab = False Then Return True

        ' Yes returns True and lets the change go ahead. No returns False and keeps the current
        ' screen.
        If MessageBox.Show(Me, "設定が完了していません。破棄しますか？", _
                            "FileBackup 確認", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
            Return True '破棄
        Else
            Return False
        End If

    End Function

End Class

Imports CommonVB.CommonFunc
Imports DispDriveInfo.DispDriveInfo
Imports ReadWriteSettingFiles.ReadWriteSettingFiles
Imports AccessLog.AccessLog
Imports Microsoft.Win32
Imports System.IO

Partial Public Class frmFirstTime
    Inherits System.Windows.Forms.Form


#Region "共通関数"

    ''' <summary>
    ''' Returns True as soon as any top-level node is checked. Child nodes are never visited, so an
    ''' empty tree or one with only checked children gives False. Any exception is rethrown as an
    ''' ApplicationException whose message starts with this method's name.
    ''' </summary>
    Private Function CheckNodeChecked(treeViewTmp As TreeView) As Boolean
        Try
            For Each nd As TreeNode In treeViewTmp.Nodes
                If nd.Checked = True Then
                    Return True
                End If
            Next
            Return False

        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Fills the wizard controls from the ini file named after the executable under
    ''' CommonApplicationData\RI. Each key falls back to the default given in its read call. Returns
    ''' True only when every read finishes. On an exception it logs and returns False, so controls
    ''' set before the failure keep their new values and the rest keep their old ones.
    ''' </summary>
    Private Function GetIniDataAndSet() As Boolean
        Try
            Dim strCommonAppDataFolder As String = ""
            Dim strIniFileName As String = ""
            Dim strIniPath As String = ""
            Dim iniData As Integer = 0

            ' Example: for an executable App.exe the path becomes
            ' <CommonApplicationData>\RI\App\App.ini. UpdateIniFile and the form's load build the
            ' same path.
            strCommonAppDataFolder = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "RI\" & IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath))

            strIniFileName = IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath) & ".ini"
            strIniPath = IO.Path.Combine(strCommonAppDataFolder, strIniFileName)

            'Serviceセクション
            'UseAccount
            iniData = ReadIntegerFromIni(strIniPath, "Service", "UseAccount", 0)
            ' UseAccount 0 checks the first account option and 1 the second. Any other value
            ' leaves both radio buttons as they were.
            Select Case iniData
                Case 0
                    rdbUseAccount1.Checked = True
                Case 1
                    rdbUseAccount2.Checked = True
            End Select

            'Domain
            txtDomainName.Text = ReadStringFromIni(strIniPath, "Service", "Domain", "")

            'Account
            txtAccountName.Text = ReadStringFromIni(strIniPath, "Service", "Account", "")

            'Passwd
            Dim strAccountCrypt As String = ReadStringFromIni(strIniPath, "Service", "Passwd", "")
            ' An empty stored password skips EzCrypt, because the buffer below would have no
            ' element 0 to pass.
            If strAccountCrypt = "" Then
                txtAccountPass.Text = ""
            Else
                ' The buffer has one byte per character of the stored text, and EzCrypt fills it
                ' through its first element. Trailing zero bytes are trimmed before the text is
                ' shown, the same way UpdateIniFile trims before storing.
                Dim btAccountPass(strAccountCrypt.Length - 1) As Byte
                EzCrypt(strAccountCrypt, btAccountPass(0))
                txtAccountPass.Text = System.Text.Encoding.ASCII.GetString(btAccountPass).TrimEnd(ControlChars.NullChar)
            End If

            'Loggingセクション
            'Loggingレベル
            TrackBarLv.Value = ReadIntegerFromIni(strIniPath, "Logging", "Level", 2)

            'Mailセクション
            '報告
            iniData = ReadIntegerFromIni(strIniPath, "Mail", "Level", 2)
            '報告
            Select Case iniData
                ' Mail Level 2, 1 and 0 select the first, second and third report option. Any
                ' other value falls back to the first, the same as the missing-key default of 2.
                Case 2
                    rdbReport1.Checked = True
                Case 1
                    rdbReport2.Checked = True
                Case 0
                    rdbReport3.Checked = True
                Case Else
                    rdbReport1.Checked = True
            End Select

            '時刻
            Dim strSendTime As String = ReadStringFromIni(strIniPath, "Mail", "Sendtime", "00:00")
            ' Sendtime is split on the colon, so "09:30" gives the parts "09" and "30", and each
            ' combo box looks for its part.
            Dim sendTimeParts() As String = Split(strSendTime, ":")
            If sendTimeParts.Length = 2 Then
                ' FindStringExact returns -1 when no item matches, and assigning -1 leaves that
                ' combo box with no selection.
                cmbSendHH.SelectedIndex = cmbSendHH.FindStringExact(sendTimeParts(0))
                cmbSendMM.SelectedIndex = cmbSendMM.FindStringExact(sendTimeParts(1))
            Else
                ' Text without exactly one colon, such as "0930" or "09:30:00", resets both boxes
                ' to their first item.
                cmbSendHH.SelectedIndex = 0
                cmbSendMM.SelectedIndex = 0
            End If

            'ServerName
            txtServerName.Text = ReadStringFromIni(strIniPath, "Mail", "ServerName", "")

            'ServerPort
            txtServerPort.Text = ReadStringFromIni(strIniPath, "Mail", "ServerPort", "")

            '認証方法
            iniData = ReadIntegerFromIni(strIniPath, "Mail", "UseUserNameAndPasswd", 0)
            ' As with UseAccount, only 0 and 1 change the check box, and other values leave it
            ' untouched.
            Select Case iniData
                Case 0
                    chkBoxUseSecurity.Checked = False
                Case 1
                    chkBoxUseSecurity.Checked = True
            End Select

            'UserName
            txtSecurityUser.Text = ReadStringFromIni(strIniPath, "Mail", "UserName", "")

            'UserPass
            Dim strCrypt As String = ReadStringFromIni(strIniPath, "Mail", "UserPass", "")
            ' Same rule as the service password: an empty value skips EzCrypt. Otherwise the
            ' buffer gets one byte per character and trailing zero bytes are trimmed.
            If strCrypt = "" Then
                txtSecurityPass.Text = ""
            Else
                Dim btKeyword(strCrypt.Length - 1) As Byte
                EzCrypt(strCrypt, btKeyword(0))
                txtSecurityPass.Text = System.Text.Encoding.ASCII.GetString(btKeyword).TrimEnd(ControlChars.NullChar)
            End If

            '証明書
            iniData = ReadIntegerFromIni(strIniPath, "Mail", "UseProtectedAttestation", 0)
            Select Case iniData
                Case 0
                    chkBoxAttestation.Checked = False
                Case 1
                    chkBoxAttestation.Checked = True
            End Select

            '証明書の種類
            cmbSelAttestation.SelectedIndex = ReadIntegerFromIni(strIniPath, "Mail", "KindAttestation", 0)

            'FromAddress
            txtAddrSend.Text = ReadStringFromIni(strIniPath, "Mail", "FromAddr", "")

            'ToAddress1
            txtAddrRecv1.Text = ReadStringFromIni(strIniPath, "Mail", "ToAddr1", "")

            'ToAddress2
            txtAddrRecv2.Text = ReadStringFromIni(strIniPath, "Mail", "ToAddr2", "")

            'ToAddress3
            txtAddrRecv3.Text = ReadStringFromIni(strIniPath, "Mail", "ToAddr3", "")

            ' Reaching this line means every key above was read without an exception.
            Return True

        Catch ex As Exception
            _AccessLog.WriteLog(enmLogKind.Err, Now, enmMessageLevel.Err, _
            Me.Name, System.Reflection.MethodInfo.GetCurrentMethod.Name(), _
            0, 0, 0, "", ex.Message, "", "", "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes the wizard settings to the same ini file that GetIniDataAndSet reads. With isModeNorm
    ''' True the control values are stored. With False, fixed values are written instead: log level
    ''' 2, the first account option, mail level 0, send time 00:00 and empty mail fields. Returns
    ''' False after logging when any write throws, and btnPrevNext_Click then keeps the wizard open.
    ''' </summary>
    Private Function UpdateIniFile(ByVal isModeNorm As Boolean) As Boolean
        Try
            Dim strCommonAppDataFolder As String = ""
            Dim strIniFileName As String = ""
            Dim strIniPath As String = ""
            Dim btWk() As Byte

            'Iniファイル作成
            strCommonAppDataFolder = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "RI\" & IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath))

            strIniFileName = IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath) & ".ini"
            strIniPath = IO.Path.Combine(strCommonAppDataFolder, strIniFileName)

            If isModeNorm Then
                'Loggingセクション
                WriteToIni(strIniPath, "Logging", "Level", TrackBarLv.Value.ToString)
                ' _LogLv is updated with the value just written, so the running log level matches
                ' the file.
                _LogLv = TrackBarLv.Value

                'Serviceセクション
                'UseAccount
                Select Case True
                    ' Select Case True takes the first checked account option. If neither is
                    ' checked, no Service keys are written in this mode.
                    Case rdbUseAccount1.Checked
                        WriteToIni(strIniPath, "Service", "UseAccount", "0")

                        'Domain
                        WriteToIni(strIniPath, "Service", "Domain", "")

                        'Account
                        WriteToIni(strIniPath, "Service", "Account", "")

                        'Passwd
                        WriteToIni(strIniPath, "Service", "Passwd", "")
                    ' Domain, account and password are written only for the second option. The
                    ' first option writes empty values for all three so earlier credentials do not
                    ' stay in the file.
                    Case rdbUseAccount2.Checked
                        WriteToIni(strIniPath, "Service", "UseAccount", "1")

                        'Domain
                        WriteToIni(strIniPath, "Service", "Domain", txtDomainName.Text)

                        'Account
                        WriteToIni(strIniPath, "Service", "Account", txtAccountName.Text)

                        'Passwd
                        If txtAccountPass.Text.Length > 0 Then
                            ' ReDim gives one byte per password character for EzCrypt, which is
                            ' passed element 0. The length check above keeps the array from being
                            ' empty.
                            ReDim btWk(txtAccountPass.Text.Length - 1)
                            EzCrypt(txtAccountPass.Text, btWk(0))
                            WriteToIni(strIniPath, "Service", "Passwd", System.Text.Encoding.ASCII.GetString(btWk).TrimEnd(ControlChars.NullChar))
                        Else
                            WriteToIni(strIniPath, "Service", "Passwd", "")
                        End If
                End Select

                'Mailセクション
                '報告レベル
                Select Case True
                    ' The three report options are written as 2, 1 and 0, the same mapping
                    ' GetIniDataAndSet reads back.
                    Case rdbReport1.Checked
                        WriteToIni(strIniPath, "Mail", "Level", "2")
                    Case rdbReport2.Checked
                        WriteToIni(strIniPath, "Mail", "Level", "1")
                    Case rdbReport3.Checked
                        WriteToIni(strIniPath, "Mail", "Level", "0")
                End Select

                '時刻
                WriteToIni(strIniPath, "Mail", "Sendtime", cmbSendHH.Text & ":" & cmbSendMM.Text)

                'ServerName
                WriteToIni(strIniPath, "Mail", "ServerName", txtServerName.Text)

                'ServerPort
                WriteToIni(strIniPath, "Mail", "ServerPort", txtServerPort.Text)

                '認証方法
                If True = chkBoxUseSecurity.Checked Then
                    WriteToIni(strIniPath, "Mail", "UseUserNameAndPasswd", "1")
                Else
                    WriteToIni(strIniPath, "Mail", "UseUserNameAndPasswd", "0")
                End If

                '一度全部削除
                WriteToIni(strIniPath, "Mail", "UserName", "")

                '一度全部削除
                WriteToIni(strIniPath, "Mail", "UserPass", "")

                'UserName
                WriteToIni(strIniPath, "Mail", "UserName", txtSecurityUser.Text)

                'UserPass
                If txtSecurityPass.Text.Length > 0 Then
                    ' Same buffer rule as the service password. An empty mail password is stored
                    ' as an empty value.
                    ReDim btWk(txtSecurityPass.Text.Length - 1)
                    EzCrypt(txtSecurityPass.Text, btWk(0))
                    WriteToIni(strIniPath, "Mail", "UserPass", System.Text.Encoding.ASCII.GetString(btWk).TrimEnd(ControlChars.NullChar))
                Else
                    WriteToIni(strIniPath, "Mail", "UserPass", "")
                End If

                '証明書
                If True = chkBoxAttestation.Checked Then
                    WriteToIni(strIniPath, "Mail", "UseProtectedAttestation", "1")
                Else
                    WriteToIni(strIniPath, "Mail", "UseProtectedAttestation", "0")
                End If

                '証明書の種類
                WriteToIni(strIniPath, "Mail", "KindAttestation", cmbSelAttestation.SelectedIndex.ToString)

                'From
                WriteToIni(strIniPath, "Mail", "FromAddr", txtAddrSend.Text)

                'To1
                WriteToIni(strIniPath, "Mail", "ToAddr1", txtAddrRecv1.Text)

                'To2
                WriteToIni(strIniPath, "Mail", "ToAddr2", txtAddrRecv2.Text)

                'To3
                WriteToIni(strIniPath, "Mail", "ToAddr3", txtAddrRecv3.Text)

            Else
                'Loggingセクション
                WriteToIni(strIniPath, "Logging", "Level", "2")

                'Serviceセクション
                'UseAccount
                WriteToIni(strIniPath, "Service", "UseAccount", "0")

                'Account
                WriteToIni(strIniPath, "Service", "Account", "")

                'Passwd
                WriteToIni(strIniPath, "Service", "Passwd", "")

                'Mailセクション
                '報告レベル
                WriteToIni(strIniPath, "Mail", "Level", "0")

                '時刻
                WriteToIni(strIniPath, "Mail", "Sendtime", "00:00")

                'ServerName
                WriteToIni(strIniPath, "Mail", "ServerName", "")

                'ServerPort
                WriteToIni(strIniPath, "Mail", "ServerPort", "")

                '認証方法
                WriteToIni(strIniPath, "Mail", "UseUserNameAndPasswd", "0")

                'UserName
                WriteToIni(strIniPath, "Mail", "UserName", "")

                'UserPass
                WriteToIni(strIniPath, "Mail", "UserPass", "")

                '証明書
                WriteToIni(strIniPath, "Mail", "UseProtectedAttestation", "0")

                '証明書の種類
                WriteToIni(strIniPath, "Mail", "KindAttestation", "0")

                'From
                WriteToIni(strIniPath, "Mail", "FromAddr", "")

                'To1
                WriteToIni(strIniPath, "Mail", "ToAddr1", "")

                'To2
                WriteToIni(strIniPath, "Mail", "ToAddr2", "")

                'To3
                WriteToIni(strIniPath, "Mail", "ToAddr3", "")
            End If

            ' Every write in the chosen branch completed.
            Return True

        Catch ex As Exception
            _AccessLog.WriteLog(enmLogKind.Err, Now, enmMessageLevel.Err, _
            Me.Name, System.Reflection.MethodInfo.GetCurrentMethod.Name(), _
            0, 0, 0, "", ex.Message, "", "", "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds _SettingMain and a one-entry _SettingsSeparate from the wizard controls. It adds
    ''' one separate-file entry for the destination in txtFolder, a reject folder for that
    ''' destination's LB area, and one setting per checked tree node. It also stores a password hash
    ''' in the registry. With isWithWriteFile False it stops after building, as the first call in
    ''' btnPrevNext_Click does. With True it also writes the media settings and the settings file.
    ''' Errors are logged and rethrown.
    ''' </summary>
    Private Function EntrySettingData(ByVal isModeNorm As Boolean, _
                                      Optional ByVal isWithWriteFile As Boolean = True) As Boolean
        Try
            '構造体宣言
            ReDim _SettingsSeparate(0)
            ' ReDim (0) leaves exactly one element, and every later step here fills only index 0.
            _SettingMain.Initialize()
            _SettingsSeparate(0).Initialize()

            '分離ファイル情報作成
            Dim tmpSeparateFile As typSeparateFile = Nothing
            ' The drive type of the destination root decides how BackupToFolder is stored and
            ' which media type is recorded.
            Dim drviFolder As New DriveInfo(Path.GetPathRoot(txtFolder.Text))
            tmpSeparateFile.Initialize()
            If drviFolder.DriveType = DriveType.Network Then
                ' Example: for Z:\Backup on a network drive, Name is Z:\, so the folder becomes
                ' the UNC name returned for Z:\ followed by Backup.
                Dim strDeviceName As String = ChangeLogicalDriveToUNC(drviFolder.Name)
                tmpSeparateFile.BackupToFolder = strDeviceName & txtFolder.Text.Replace(drviFolder.Name, "")
            Else
                ' Local paths keep the typed text with only trailing spaces removed.
                tmpSeparateFile.BackupToFolder = txtFolder.Text.TrimEnd()
            End If
            ' The name joins the serial number returned for the destination root, an underscore,
            ' the current time as fourteen digits (yyyyMMddHHmmss) and .cfg, so each run gets a
            ' new name.
            tmpSeparateFile.FileName = GetSerialNumber(Path.GetPathRoot(txtFolder.Text)) & "_" & Now.ToString("yyyyMMddHHmmss") & ".cfg"
            _SettingsSeparate(0).FileName = tmpSeparateFile.FileName
            ' Fixed, removable and network drives map to HDD, USB memory and network media. Every
            ' other drive type is recorded as Unknown.
            Select Case drviFolder.DriveType
                Case DriveType.Fixed
                    _SettingsSeparate(0).MediaType = enmMediaType.HDD
                Case DriveType.Removable
                    _SettingsSeparate(0).MediaType = enmMediaType.USBMemory
                Case DriveType.Network
                    _SettingsSeparate(0).MediaType = enmMediaType.NetWork
                Case Else
                    _SettingsSeparate(0).MediaType = enmMediaType.Unknown
            End Select

            _SettingMain.Initialize()
            ' The entry's Index comes from GetMaxIndex on the freshly initialised main settings,
            ' before the entry is added.
            tmpSeparateFile.Index = _SettingMain.GetMaxIndex
            _SettingMain.AddSeparateFile(tmpSeparateFile)

            '除外フォルダに自動生成・管理領域を設定
            If drviFolder.DriveType = DriveType.Network Then
                ' The LB folder under the destination is added as a reject folder, using the UNC
                ' name for network drives.
                Dim strNetName As String = ""
                GetUNCPath(drviFolder.Name, strNetName)
                Dim strSubFolder As String = txtFolder.Text.TrimEnd().Replace(drviFolder.Name, "")
                ' A non-empty subfolder gets a trailing backslash so LB becomes its child, for
                ' example Backup gives Backup\LB. An empty subfolder puts LB straight after the
                ' network name.
                If strSubFolder <> "" AndAlso Not strSubFolder.EndsWith("\") Then strSubFolder &= "\"
                _SettingMain.AddRejectFolder(strNetName & strSubFolder & "LB")
            Else
                ' Local paths get LB appended with exactly one backslash before it, whether or not
                ' the typed path already ends in one.
                If txtFolder.Text.EndsWith("\") = True Then
                    _SettingMain.AddRejectFolder(txtFolder.Text.TrimEnd() & "LB")
                Else
                    _SettingMain.AddRejectFolder(txtFolder.Text.TrimEnd() & "\" & "LB")
                End If
            End If

            'パスワードをレジストリに保存する
            Dim RegSoftware As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\RI\RX77C-111")
            ' The MD5 of the new password is stored when the second password option is checked.
            ' Otherwise the MD5 of an empty string is stored.
            Dim strPassword As String = ""
            If rdbUsePass2.Checked Then
                strPassword = CalcMD5(txtNewPassword.Text)
            Else
                strPassword = CalcMD5("")
            End If
            ' The value is written and the key closed only when CreateSubKey returned a key.
            If RegSoftware Is Nothing = False Then
                RegSoftware.SetValue("PW", strPassword)
                RegSoftware.Close()
            End If

            '集約フォルダ情報作成
            Dim folderSetting As New typSetting
            Dim tagParts() As String
            ' Only checked top-level nodes become settings. The same folderSetting variable is
            ' re-initialised for each node before its fields are filled.
            For Each nodeFolder As TreeNode In TreeViewSelect.Nodes
                If nodeFolder.Checked = False Then Continue For

                folderSetting.Initialize()
                folderSetting.SetDoAct(enmActMode.Auto)
                folderSetting.BackupKindFolder = enmBackupKindFolder.Normal
                ' Node tags have the form kind|path. Kind 0 wraps the path in angle brackets, kind
                ' 1 uses it as it is, and any other kind does not set BackupObject. AddFolderNode
                ' always writes kind 1.
                tagParts = Split(nodeFolder.Tag.ToString, "|")
                Select Case tagParts(0)
                    Case "0"
                        folderSetting.BackupObject = "<" & tagParts(1) & ">"
                    Case "1"
                        folderSetting.BackupObject = tagParts(1)
                End Select
                'バックアップ間隔は初期値は緊急時バックアップとする
                folderSetting.BackupInterval = 0

                ' Generation, delete mode, compression, encryption and passphrase are set only in
                ' normal mode. Otherwise they are not assigned after Initialize.
                If isModeNorm Then
                    '世代数
                    Select Case cmbGeneration.SelectedIndex
                        Case 0
                            folderSetting.SaveGeneration = 0
                        Case 1
                            folderSetting.SaveGeneration = numUpDwGeneration.Value
                    End Select

                    '削除方法
                    folderSetting.DeleteMode = cmbDelMethod.SelectedIndex.ToString()

                    '圧縮
                    folderSetting.IsCompress = rdbCompression2.Checked

                    '暗号化
                    folderSetting.IsEncryption = rdbEncryption2.Checked

                    'パスフレーズ
                    folderSetting.PassPhrase = DoEncryptPassphrase(txtPassphrase.Text)
                End If

                ' keyLog is taken from GetMaxKey on the separate entry before this setting is
                ' added to its list.
                folderSetting.keyLog = _SettingsSeparate(0).GetMaxKey(folderSetting)
                _SettingsSeparate(0).tSetting.Add(folderSetting)
            Next

            '取得したファイル名を設定する
            _SettingsSeparate(0).FileName = _SettingMain.tSeparateFile(0).FileName
            ' With False the method returns here after the structures and the registry value are
            ' set, so nothing is written to the media.
            If Not isWithWriteFile Then
                Return True
            End If

            '設定情報書き込み
            Dim strError As String = ""
            ' Media settings go under LB\$AFS, the folder btnPrevNext_Click clears beforehand and
            ' later copies the restore files into. A False result is logged with its error text
            ' and returned.
            If Not _RdWrSettingFiles.WriteMediaSettings(0, _SettingMain, _SettingsSeparate, "LB\$AFS", Nothing, False, strError) Then
                _AccessLog.WriteLog(enmLogKind.Err, Now, enmMessageLevel.Err, _
                                                    Me.Name, System.Reflection.MethodInfo.GetCurrentMethod.Name(), 0, 0, 0, "", strError, "", "", "")
                Return False
            End If
            ' The settings file at _SetPath is written only after the media write has succeeded.
            _RdWrSettingFiles.Write(_SetPath, True, _SettingMain, _SettingsSeparate, 0, Nothing)

            Return True

        Catch ex As Exception
            _AccessLog.WriteLog(enmLogKind.Err, Now, enmMessageLevel.Err, _
                             Me.Name, System.Reflection.MethodInfo.GetCurrentMethod.Name(), _
                             0, 0, 0, "", ex.Message, "", "", "")
            ' Unlike GetIniDataAndSet and UpdateIniFile, failures here are rethrown rather than
            ' returned as False, so btnPrevNext_Click's handler shows the message.
            Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Takes each drive control off the form, hides it and disposes it, then empties the list. The
    ''' closing handler calls this right after setting _lstDrive to Nothing.
    ''' </summary>
    Private Sub ResetDispDriveControl()
        Try
            Dim i As Integer
            For i = 0 To _DispDriveInfo.Count - 1
                Me.Controls.Remove(_DispDriveInfo(i))
                _DispDriveInfo(i).Visible = False
                _DispDriveInfo(i).Dispose()
            Next
            _DispDriveInfo.Clear()

        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a top-level node for a folder that exists, unless a node with the same display text is
    ''' already there, in which case a warning is shown. A missing folder is skipped with no
    ''' message. A path ending in a colon, such as D:, gets a backslash in its tag, giving 1|D:\.
    ''' </summary>
    Private Sub AddFolderNode(ByVal TreeViewTmp As TreeView, ByVal folderPath As String, ByVal IsChecked As Boolean)
        Try
            'チェックと同時にツリーにも表示させる
            If Directory.Exists(AddFolderSlash(folderPath)) = False Then
                Return
            End If
            For Each nd As TreeNode In TreeViewTmp.Nodes
                ' Duplicates are matched on the full display text built from folderPath, not on
                ' the tag.
                If nd.Text = "ローカルディスク<" & folderPath & ">" Then
                    MessageBox.Show(Me, _
                                    "すでに同じフォルダが追加されています。", _
                                    "FileBackup 注意", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Warning)
                    Return
                End If
            Next
            With TreeViewTmp
                .Nodes.Add("ローカルディスク<" & folderPath & ">")
                '最後にRoot追加している前提（テキトー）
                If folderPath.EndsWith(":") = True Then
                    .Nodes(.Nodes.Count - 1).Tag = "1|" & folderPath & "\"
                Else
                    .Nodes(.Nodes.Count - 1).Tag = "1|" & folderPath
                End If
                .Nodes(.Nodes.Count - 1).ImageIndex = 1
                .Nodes(.Nodes.Count - 1).SelectedImageIndex = 1
                If IsChecked = True Then
                    .Nodes(.Nodes.Count - 1).Checked = True
                End If
            End With
        Catch ex As Exception
            ' The error is logged first, then rethrown with this method's name as its prefix.
            _AccessLog.WriteLog(enmLogKind.Err, Now, enmMessageLevel.Err, _
                            Me.Name, System.Reflection.MethodInfo.GetCurrentMethod.Name(), _
                            0, 0, 0, "", ex.Message, "", "", "")
            Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub

#End Region

End Class

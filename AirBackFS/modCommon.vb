' Shared helpers for the backup UI: status text lookup, path classification, SMTP field checks, a
' test mail sent through the external AirBackReport.exe, copying a restore kit, deletion of old
' backups and proxy settings storage. Deletion flows from DeleteOldBackup or
' DeleteOldBackupFromList into MakeListOfDelete, which recurses through MakeDeleteItem to fill a
' list of "|kind|path" entries that RestoreOrDelete.DoAction then deletes, while a ProgressDialog
' carries counts and cancellation. Most methods log failures through the shared _AccessLog, so it
' must be assigned before they run.
Imports System.Data.OleDb
Imports System.Text
Imports System.IO
Imports CommonVB

Module modCommon
    ''' <summary>
    ''' Colour a button returns to when ChangeBtnBackColor switches it off; this module never sets
    ''' it, so it must be assigned before that call.
    ''' </summary>
    Public defColor As Color
    ''' <summary>
    ''' Files copied into the restore kit by CopyAirBackRestore. Each must sit beside the running
    ''' executable, or the copy stops and returns False; files already copied stay behind.
    ''' FileBackupRestore.exe の後ろは、このビルドのリストアツールが読むライブラリと、Mono でのネイティブの代替品 (dllmap の .config と .so)
    ''' </summary>
    Private CopyModule() As String = New String() {"AirBackCommons.dll", "AirBackMailerDll.dll", "AccessLog.dll", "CommonVB.dll", "CommunicateAgent.dll", "ReadWriteSettingFiles.dll", "SettingRestore.dll", "msvcr90.dll", "zlib1.dll", "FileBackupRestore.exe",
        "ReadWriteXML.dll", "AirBackSupport.dll", "WebAPI.dll", "System.Resources.Extensions.dll", "System.Memory.dll", "System.Buffers.dll", "System.Numerics.Vectors.dll", "System.Runtime.CompilerServices.Unsafe.dll",
        "CommonVB.dll.config", "SettingRestore.dll.config", "libkernel32.so", "libshell32.so", "libAirBackCommons.so"}
    ''' <summary>
    ''' Outcome of building a deletion list: CANCEL when the progress dialog reports a cancel, NG
    ''' when an exception was caught and logged, OK otherwise.
    ''' </summary>
    Public Enum enmRetMakeList
        OK
        NG
        CANCEL
        NOSHARE
    End Enum

''' <summary>
''' Prefers the resource text for an error code, so "123" is prefixed to "M123" and looked up. A
''' missing key returns Nothing, which VB's &lt;&gt; treats as equal to "", so the level lookup
''' follows. MessageLevel is matched against each enum value's integer as a string; an unknown level
''' gives "".
''' </summary>
Public Function ChgMsgLevelToString(ByVal MessageLevel As String, Optional ByVal ErrorCode As String = "") As String
    Dim rtnStr As String = ""
    If ErrorCode <> "" Then
        If ErrorCode.Substring(0, 1) <> "M" Then
            ErrorCode = "M" & ErrorCode
        End If
        rtnStr = _AccessLog.rm.GetString(ErrorCode)
    End If
    If rtnStr <> "" Then
        Return rtnStr
    End If

    Select Case MessageLevel
        Case CInt(AccessLog.AccessLog.enmMessageLevel.NORMAL_MSG).ToString
            Return _AccessLog.rm.GetString("I")
        Case CInt(AccessLog.AccessLog.enmMessageLevel.ATTENTION).ToString
            Return _AccessLog.rm.GetString("A")
        Case CInt(AccessLog.AccessLog.enmMessageLevel.WARNING).ToString
            Return _AccessLog.rm.GetString("W")
        Case CInt(AccessLog.AccessLog.enmMessageLevel.ERR).ToString
            Return _AccessLog.rm.GetString("E")
        Case Else
            Return ""
    End Select
End Function
''' <summary>
''' CommonFunc.RX77GetTargetBase fills a 512-character buffer; a False result gives "", and any
''' exception is rethrown as ApplicationException prefixed with this method's name.
''' </summary>
Public Function GetTargetBase(ByVal eRX77Source As CommonFunc.enmRX77SourceType, ByVal BackupFolder As String) As String
    Try
        Dim target As New StringBuilder("", 512)
        If CommonFunc.RX77GetTargetBase(eRX77Source, BackupFolder, target) Then
            Return target.ToString
        Else
            Return ""
        End If
    Catch ex As Exception
        Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
    End Try
End Function
''' <summary>
''' A path is a virtual drive only when it starts with "&lt;" and has a "&gt;" anywhere, e.g.
''' "&lt;X&gt;\data"; "C:\data" and "&lt;X" are local paths. A Nothing path throws and is rethrown
''' as ApplicationException.
''' </summary>
Public Function GetDriveKind(ByVal StrPath As String) As CommonVB.CommonFunc.enmRX77SourceType
    Try
        If StrPath.StartsWith("<") AndAlso InStr(StrPath, ">") > 0 Then
            Return CommonFunc.enmRX77SourceType.eVirtualDrive
        Else
            Return CommonFunc.enmRX77SourceType.eLocalPath
        End If
    Catch ex As Exception
        Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
    End Try
End Function
Public Sub ChangeBtnBackColor(ByVal btnTmp As Button, ByVal isOn As Boolean)
    If isOn = False Then
        btnTmp.BackColor = defColor
    ElseIf isOn = True Then
        btnTmp.BackColor = Color.LightGreen
    End If
End Sub
''' <summary>
''' Checks server, port, user and password in that order, stopping at the first blank one
''' (whitespace only counts as blank) with a warning and focus on that box. User and password are
''' required only when the security box is checked.
''' </summary>
Public Function CheckSMTPSettings(ByVal txtServerName As TextBox, ByVal txtServerPort As TextBox, _
                    ByVal ChkBoxUseSecurity As CheckBox, _
                    ByVal txtSecurityUser As TextBox, ByVal txtSecurityPass As TextBox) As Boolean
    If txtServerName.Text.Trim = "" Then
        MessageBox.Show("サーバ名を入力してください。", "FileBackup 警告", MessageBoxButtons.OK, MessageBoxIcon.Error)
        txtServerName.Focus()
        Return False
    End If
    If txtServerPort.Text.Trim = "" Then
        MessageBox.Show("ポート番号を入力してください。", "FileBackup 警告", MessageBoxButtons.OK, MessageBoxIcon.Error)
        txtServerPort.Focus()
        Return False
    End If
    If ChkBoxUseSecurity.Checked = True AndAlso txtSecurityUser.Text.Trim = "" Then
        MessageBox.Show("ユーザ名を入力してください。", "FileBackup 警告", MessageBoxButtons.OK, MessageBoxIcon.Error)
        txtSecurityUser.Focus()
        Return False
    End If
    If ChkBoxUseSecurity.Checked = True AndAlso txtSecurityPass.Text.Trim = "" Then
        MessageBox.Show("パスワードを入力してください。", "FileBackup 警告", MessageBoxButtons.OK, MessageBoxIcon.Error)
        txtSecurityPass.Focus()
        Return False
    End If
    Return True
End Function
Public Function CheckMailAddress(ByVal strAddress As String) As Boolean
    If System.Text.RegularExpressions.Regex.IsMatch(strAddress, _
        "^[\w\-][\w\.\-]*@([\w\-]+\.)+[\w\-]+$") = False Then
        Return False
    End If
    Return True
End Function

''' <summary>
''' Prepares a value to sit inside double quotes on a command line: backslashes before a quote are
''' doubled and the quote escaped, so a\"b becomes a\\\"b, and trailing backslashes are doubled, so
''' C:\logs\ becomes C:\logs\\ and cannot escape the closing quote. Nothing becomes "".
''' </summary>
Private Function EscapeArgument(ByVal value As String) As String
    If value Is Nothing Then Return ""
    Dim escaped As String = System.Text.RegularExpressions.Regex.Replace(value, "(\\*)""", "$1$1\""")
    Return System.Text.RegularExpressions.Regex.Replace(escaped, "(\\+)$", "$1$1")
End Function

''' <summary>
''' Runs AirBackReport.exe from the executable's folder and waits for it; exit code 0 means success.
''' Arguments are positional: log path, server, port, user, password, security flag 1 or 0, security
''' index, sender, recipient and message body.
''' </summary>
Public Function SendMail(ByVal serverName As String, ByVal serverPort As Integer, _
     ByVal addrSrc As String, ByVal addrDst As String, _
     Optional ByVal isUseAccount As Boolean = False, _
     Optional ByVal strSecurityUser As String = "", _
     Optional ByVal strSecurityPass As String = "", _
     Optional ByVal isSecurity As Boolean = False, _
     Optional ByVal indexSecurity As Integer = -1) As Boolean
    Try
        Dim psi As New System.Diagnostics.ProcessStartInfo
        psi.FileName = Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "AirBackReport.exe")
        psi.RedirectStandardInput = False
        psi.RedirectStandardOutput = True
        psi.UseShellExecute = False
        psi.CreateNoWindow = False
        Dim argments As String = """" & EscapeArgument(_LogPath) & """ """ & EscapeArgument(serverName) & """ """ & serverPort & """"
        If isUseAccount = True Then
            argments &= " """ & EscapeArgument(strSecurityUser) & """ """ & EscapeArgument(strSecurityPass) & """"
        Else
            ' Without an account, two quoted single-space arguments fill the user and password
            ' slots so later arguments keep their positions.
            argments &= " "" "" "" """
        End If
        If isSecurity = True Then
            argments &= " ""1"""
        Else
            argments &= " ""0"""
        End If
        argments &= " """ & indexSecurity.ToString & """"
        argments &= " """ & EscapeArgument(addrSrc) & """ """ & EscapeArgument(addrDst) & """"
        argments &= " ""本メールはContoso ファイル バックアップ 3 Serverからのテスト送信です。"""
        psi.Arguments = argments

        Using p As System.Diagnostics.Process = System.Diagnostics.Process.Start(psi)

            p.WaitForExit()
            Dim iRet As Integer = p.ExitCode
            If iRet <> 0 Then
                Return False
            End If

            Return True
        End Using
    Catch ex As Exception
        ' After logging and showing the error the function ends without a Return, so it yields
        ' False.
        _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.SYS_LOG, Now, AccessLog.AccessLog.enmMessageLevel.ERR, _
                "modCommon", System.Reflection.MethodBase.GetCurrentMethod.Name, , , , , ex.Message)
        MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
End Function
''' <summary>
''' Returns False when the target folder is missing; otherwise creates a FileBackupRestore subfolder
''' and copies each CopyModule file from the executable's folder into it, overwriting existing
''' copies.
''' </summary>
Public Function CopyAirBackRestore(ByVal copyPath As String) As Boolean
    Try
        Dim uncParts() As String
        ' A UNC path such as \\server\share splits into "", "", "server", "share", so more than
        ' two parts means a host is named; a missing share then returns False.
        If copyPath.StartsWith("\\") = True Then
            uncParts = Split(copyPath, "\")
            If uncParts IsNot Nothing AndAlso uncParts.Length > 2 AndAlso Directory.Exists(CommonFunc.AddFolderSlash(copyPath)) = False Then
                Return False
            End If
        End If
        If Directory.Exists(CommonFunc.AddFolderSlash(copyPath)) = False Then
            Return False
        End If
        copyPath = Path.Combine(copyPath, "FileBackupRestore")
        If Directory.Exists(CommonFunc.AddFolderSlash(copyPath)) = False Then
            Directory.CreateDirectory(CommonFunc.AddFolderSlash(copyPath))
        End If

        Dim copyFromPath As String = Path.GetDirectoryName(Application.ExecutablePath)
        Dim idx As Integer
        For idx = 0 To CopyModule.Length - 1
            File.Copy(Path.Combine(copyFromPath, CopyModule(idx)), Path.Combine(copyPath, CopyModule(idx)), True)
        Next
        Return True
    Catch ex As Exception
        _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.SYS_LOG, Now, AccessLog.AccessLog.enmMessageLevel.ERR, _
            "modCommon", "CopyAirBackRestore", , , , , ex.Message)
        Return False
    End Try
End Function
''' <summary>
''' Lists everything under pathDel while a progress dialog runs, then hands the list to
''' RestoreOrDelete in Delete mode. With isNotDeleteStartFolder, pathDel itself and any
''' FileBackupRestore folder directly inside it stay out of the list. Cancel or failure while
''' listing returns False, an empty list warns and returns True, otherwise the DoAction result is
''' returned, or False when isCancel is True afterwards.
''' </summary>
Public Function DeleteOldBackup(ByVal pathDel As String, ByVal frmOwner As Form, _
        Optional ByVal isNotDeleteStartFolder As Boolean = False, _
        Optional ByVal isNotDispResult As Boolean = False) As Boolean
    Dim settingsSeparate As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateSettings
    Dim settings As ReadWriteSettingFiles.ReadWriteSettingFiles.typSetting
    Dim pd As New ProgressDialog
    pd.SetLoop = True
    Try
        pd.Title = "削除一覧の作成中..."
        pd.Show(frmOwner)
        pd.TopMost = True

        Dim lstItem As New clsListForRestoreOrDelete
        Dim retMake As enmRetMakeList = _
            modCommon.MakeListOfDelete(pathDel, lstItem.list, pd, frmOwner, isNotDeleteStartFolder)
        ' Returning here leaves pd set, so Finally closes the dialog.
        If retMake = enmRetMakeList.CANCEL Or retMake = enmRetMakeList.NG Then
            Return False
        End If
        pd.Close()
        ' Clearing pd keeps Finally from closing it a second time.
        pd = Nothing
        If lstItem Is Nothing OrElse lstItem.list.Count = 0 Then
            MessageBox.Show("削除できるものがありません。", "FileBackup 注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return True
        Else
            Dim isCancel As Boolean = False
            Dim restore As New RestoreOrDelete(RestoreOrDelete.enmModeRestore.AirBack, settingsSeparate, _AccessLog)
            Dim retBool As Boolean = _
                restore.DoAction(RestoreOrDelete.enmActModeUI.Delete, lstItem.list, _
                frmOwner, "", settings, True, True, isNotDispResult, isCancel)
            restore.Dispose()
            lstItem.Dispose()
            If isCancel = True Then
                Return False
            Else
                Return retBool
            End If
        End If
    Catch ex As Exception
        _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.SYS_LOG, Now, AccessLog.AccessLog.enmMessageLevel.ERR, _
            System.Reflection.MethodBase.GetCurrentMethod.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, , , , , ex.Message)
        Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
    Finally
        If pd IsNot Nothing Then pd.Close()
    End Try
End Function
''' <summary>
''' Same flow as DeleteOldBackup but gathers several folders into one list. Field 2 of each
''' "|"-separated entry is the folder, e.g. "a|b|D:\Old" gives D:\Old; folders that no longer exist
''' are skipped and each listed folder is added after its contents. An entry with fewer than three
''' fields throws and is rethrown as ApplicationException.
''' </summary>
Public Function DeleteOldBackupFromList(ByVal listDel As List(Of String), ByVal frmOwner As Form) As Boolean
    Dim settingsSeparate As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateSettings
    Dim settings As ReadWriteSettingFiles.ReadWriteSettingFiles.typSetting
    Dim pd As New ProgressDialog
    pd.SetLoop = True
    Try
        pd.Title = "削除一覧の作成中..."
        pd.Show(frmOwner)
        pd.TopMost = True

        Dim lstItem As New clsListForRestoreOrDelete
        Dim idx As Integer
        For idx = 0 To listDel.Count - 1
            Dim entryFields() As String = Split(listDel(idx), "|")
            If Directory.Exists(CommonFunc.AddFolderSlash(entryFields(2))) Then
                Dim retMake As enmRetMakeList = _
                    modCommon.MakeListOfDelete(entryFields(2), lstItem.list, pd, frmOwner)
                If retMake = enmRetMakeList.CANCEL Or retMake = enmRetMakeList.NG Then
                    Return False
                End If
            End If
        Next
        pd.Close()
        pd = Nothing
        If lstItem Is Nothing OrElse lstItem.list.Count = 0 Then
            MessageBox.Show("削除できるものがありません。", "FileBackup 注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return True
        Else
            Dim isCancel As Boolean = False
            Dim restore As New RestoreOrDelete(RestoreOrDelete.enmModeRestore.AirBack, settingsSeparate, _AccessLog)
            Dim retBool As Boolean = _
                restore.DoAction(RestoreOrDelete.enmActModeUI.Delete, lstItem.list, _
                frmOwner, "", settings, True, True, False, False, isCancel)
            restore.Dispose()
            lstItem.Dispose()
            If isCancel = True Then
                Return False
            Else
                Return retBool
            End If
        End If
    Catch ex As Exception
        _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.SYS_LOG, Now, AccessLog.AccessLog.enmMessageLevel.ERR, _
            System.Reflection.MethodBase.GetCurrentMethod.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, , , , , ex.Message)
        Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
    Finally
        If pd IsNot Nothing Then pd.Close()
    End Try
End Function
''' <summary>
''' Fills lstDelete through MakeDeleteItem and, unless isNotDeleteStartFolder is set, appends
''' pathDel last so it follows its contents. The kind is concatenated as its number, so a folder
''' gives "|0|D:\Old" and a file "|1|D:\Old\a.txt". The list grows in place, keeping entries from
''' earlier calls.
''' </summary>
Public Function MakeListOfDelete(ByVal pathDel As String, ByRef lstDelete As List(Of String), _
        ByVal pd As ProgressDialog, ByVal frmOwner As Form, _
        Optional ByVal isNotDeleteStartFolder As Boolean = False) As enmRetMakeList
    Dim retMake As enmRetMakeList
    Try
        retMake = MakeDeleteItem(pathDel, pd, lstDelete, isNotDeleteStartFolder)
        If retMake = enmRetMakeList.CANCEL Then
            Return enmRetMakeList.CANCEL
        ElseIf retMake = enmRetMakeList.NG Then
            Return enmRetMakeList.NG
        Else
            If isNotDeleteStartFolder = False Then
                lstDelete.Add("|" & SyncObjectKind.Folder & "|" & pathDel)
                pd.CountUp()
            End If
            pd.Message = "削除リスト作成中... " & pd.Total.ToString

            Return enmRetMakeList.OK
        End If
    Catch ex As Exception
        _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.SYS_LOG, Now, AccessLog.AccessLog.enmMessageLevel.ERR, _
            System.Reflection.MethodBase.GetCurrentMethod.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, , , , , ex.Message)
        Return enmRetMakeList.NG
    End Try
End Function
''' <summary>
''' Depth-first walk: files first, then each subfolder recursively, its own entry added after
''' everything inside it, so deleting in list order empties folders before removing them. Cancel is
''' checked before every item, and any non-OK result from a subfolder stops the walk at once.
''' </summary>
Private Function MakeDeleteItem(ByVal pathRoot As String, ByVal pd As ProgressDialog, _
                    ByRef lstDelete As List(Of String), _
                    Optional ByVal isNotDeleteStartFolder As Boolean = False) As enmRetMakeList
    Try
        Dim folder As New DirectoryInfo(pathRoot)
        Dim objItem As FileInfo
        Dim objSubItem As DirectoryInfo
        For Each objItem In folder.GetFiles
            If pd.Canceled = True Then
                Return enmRetMakeList.CANCEL
            Else
                lstDelete.Add("|" & SyncObjectKind.File & "|" & objItem.FullName)
                pd.CountUp()
                pd.Message = "削除リスト作成中... " & pd.Total.ToString
            End If
        Next
        For Each objSubItem In folder.GetDirectories
            If pd.Canceled = True Then
                Return enmRetMakeList.CANCEL
            Else
                ' The FileBackupRestore exclusion applies only at the first level, because the
                ' recursive call leaves isNotDeleteStartFolder at its default False; the name
                ' match ignores case.
                If isNotDeleteStartFolder = False Or (objSubItem.Name.ToLower <> "FileBackupRestore".ToLower) Then
                    Dim retSub As enmRetMakeList = MakeDeleteItem(objSubItem.FullName, pd, lstDelete)
                    If retSub <> enmRetMakeList.OK Then
                        Return retSub
                    End If
                    lstDelete.Add("|" & SyncObjectKind.Folder & "|" & objSubItem.FullName)
                    pd.CountUp()
                    pd.Message = "削除リスト作成中... " & pd.Total.ToString
                End If
            End If
        Next
        Return enmRetMakeList.OK
    Catch ex As Exception
        ' A listing failure, such as a folder that cannot be read, returns NG, which aborts the
        ' whole list.
        _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.SYS_LOG, Now, AccessLog.AccessLog.enmMessageLevel.ERR, _
            System.Reflection.MethodBase.GetCurrentMethod.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, , , , , ex.Message)

        Return enmRetMakeList.NG
    End Try
End Function
''' <summary>
''' Each non-empty value goes through CommonFunc.EzCrypt into a buffer of one byte per character, is
''' decoded as ASCII with trailing nulls trimmed and stored in My.Settings; an empty value is stored
''' as "". Settings are saved once after all four are set, and any failure is logged and returns
''' False.
''' </summary>
Public Function SaveSettingProxy(ByVal proxyUser As String, ByVal proxyPass As String, _
                ByVal proxyHost As String, ByVal isUseIESetting As Boolean, _
                ByVal AppSettings As My.MySettings) As Boolean
    Try
        If proxyUser.Length > 0 Then
            Dim byts1(proxyUser.Length - 1) As Byte
            CommonFunc.EzCrypt(proxyUser, byts1(0))
            My.Settings.proxyUser = System.Text.Encoding.ASCII.GetString(byts1).TrimEnd(vbNullChar)
        Else
            My.Settings.proxyUser = ""
        End If

        If proxyPass.Length > 0 Then
            Dim byts2(proxyPass.Length - 1) As Byte
            CommonFunc.EzCrypt(proxyPass, byts2(0))
            My.Settings.proxyPass = System.Text.Encoding.ASCII.GetString(byts2).TrimEnd(vbNullChar)
        Else
            My.Settings.proxyPass = ""
        End If

        If proxyHost.Length > 0 Then
            Dim byts3(proxyHost.Length - 1) As Byte
            CommonFunc.EzCrypt(proxyHost, byts3(0))
            My.Settings.proxyHost = System.Text.Encoding.ASCII.GetString(byts3).TrimEnd(vbNullChar)
        Else
            My.Settings.proxyHost = ""
        End If

        My.Settings.isUseIESetting = isUseIESetting

        My.Settings.Save()
        Return True
    Catch ex As Exception
        _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.SYS_LOG, Now, AccessLog.AccessLog.enmMessageLevel.ERR, _
            System.Reflection.MethodBase.GetCurrentMethod.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, , , , , ex.Message)
        Return False
    End Try
End Function
''' <summary>
''' Reads the stored values through the same EzCrypt call used when saving. An empty stored value
''' leaves the matching ByRef argument unchanged. On failure the user and password are cleared while
''' host and IE flag keep whatever they held, and False is returned.
''' </summary>
Public Function GetSettingProxy(ByVal AppSettings As My.MySettings, _
                ByRef proxyUser As String, ByRef proxyPass As String, _
                ByRef proxyHost As String, ByRef isUseIESetting As Boolean) As Boolean
    Try
        If My.Settings.proxyUser.Length > 0 Then
            Dim byts1(My.Settings.proxyUser.Length - 1) As Byte
            CommonFunc.EzCrypt(My.Settings.proxyUser, byts1(0))
            proxyUser = System.Text.Encoding.ASCII.GetString(byts1).TrimEnd(vbNullChar)
        End If

        If My.Settings.proxyPass.Length > 0 Then
            Dim byts2(My.Settings.proxyPass.Length - 1) As Byte
            CommonFunc.EzCrypt(My.Settings.proxyPass, byts2(0))
            proxyPass = System.Text.Encoding.ASCII.GetString(byts2).TrimEnd(vbNullChar)
        End If

        If My.Settings.proxyHost.Length > 0 Then
            Dim byts3(My.Settings.proxyHost.Length - 1) As Byte
            CommonFunc.EzCrypt(My.Settings.proxyHost, byts3(0))
            proxyHost = System.Text.Encoding.ASCII.GetString(byts3).TrimEnd(vbNullChar)
        End If

        isUseIESetting = My.Settings.isUseIESetting

        Return True
    Catch ex As Exception
        _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.SYS_LOG, Now, AccessLog.AccessLog.enmMessageLevel.ERR, _
            System.Reflection.MethodBase.GetCurrentMethod.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, , , , , ex.Message)
        proxyUser = ""
        proxyPass = ""
        Return False
    End Try
End Function
End Module

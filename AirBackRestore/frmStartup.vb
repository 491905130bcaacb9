' A startup form that never shows itself; its Load handler configures the restore tool and then
' opens the main form. The steps run in a fixed order because later steps read globals set by
' earlier ones: branding from a resource file, the subscription check, folder paths, command-line
' overrides, secret-folder info, and then the access log. Fatal conditions, and any exception,
' show a message and end the process with End. IsAgentRunning separately reports whether an agent
' process exists.
Option Strict On
Option Explicit On
Imports System.IO
Imports System.Security.AccessControl
Imports System.Runtime.InteropServices
Imports AccessLog.AccessLog
Imports CommonVB.CommonFunc

Public Class frmStartup
    Private Sub frmStartup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.Visible = False
            ' When a resource set file sits next to the executable, the tool switches to the
            ' alternate mode and takes its icon, default restore folder and dialog titles from
            ' that file; otherwise the embedded icon is used and the titles are left unchanged.
            Dim strResourceFN = "ResourceFileBackupServer.resources"
            strResourceFN = Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), strResourceFN)
            If System.IO.File.Exists(strResourceFN) = True Then
                modCommon._eModeProg = enmModeProg.LBFileBackup
                modCommon._rm = System.Resources.ResourceManager.CreateFileBasedResourceManager("ResourceFileBackupServer", System.IO.Path.GetDirectoryName(Application.ExecutablePath), Nothing)
                Me.Icon = CType(modCommon._rm.GetObject("iconLB"), Icon)
                RESTORE_RI = CStr(modCommon._rm.GetObject("defaultRestoreFolder"))
                TITLE_INFO = "FileBackup 情報"
                TITLE_CONFIRM = "FileBackup 確認"
                TITLE_ATTENTION = "FileBackup 注意"
                TITLE_WARNINIG = "FileBackup 警告"
                TITLE_ERROR = "FileBackup エラー"
            Else
                Me.Icon = My.Resources.AirBack
            End If
            RX77Init(1)

            '期限付きサブスクリプションのチェック
            Const strSBS = "NRFSBS.xml"
            ' A marker file beside the application stops startup before any settings are read.
            Dim strSbsName = Path.Combine(My.Application.Info.DirectoryPath, strSBS)
            If File.Exists(strSbsName) = True Then
                System.Windows.Forms.MessageBox.Show(Me, "サブスクリプションの有効期限がきれているためリストアツールを起動できません。", TITLE_WARNINIG, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                End
            End If

            'ini読込
            Dim strFolder As String = System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData), "RI\AirBackFS")
            Dim strIniFile As String = System.IO.Path.Combine(strFolder, "AirBackFS.ini")
            strIniFile = System.IO.Path.Combine(strFolder, strIniFile)

            ' Without the ini file, settings default to the common-data folder, and logs and temp
            ' files both go to the user temp path.
            If File.Exists(strIniFile) = True Then
                _SetPath = ReadStringFromIni(strIniFile, "Folder", "Set", "")
                _LogPath = ReadStringFromIni(strIniFile, "Folder", "Log", "")
                _TmpPath = ReadStringFromIni(strIniFile, "Folder", "Temp", "")
            Else
                _SetPath = strFolder
                _LogPath = System.IO.Path.GetTempPath
                _TmpPath = System.IO.Path.GetTempPath
            End If
            _TmpFile = System.IO.Path.GetTempFileName

            ' Element 0 is the executable path, so Length 3 means two arguments: a first argument
            ' of 1 replaces the settings folder with the second, and any other first argument
            ' changes nothing without making the run stand-alone. Length 5 fills the four key
            ' slots, and every other count is stand-alone.
            Dim cmds As String() = System.Environment.GetCommandLineArgs()
            Select Case cmds.Length
                Case 3
                    If cmds(1) = "1" Then
                        _SetPath = cmds(2)
                    End If
                Case 5
                    _LKey(0) = cmds(1)
                    _LKey(1) = cmds(2)
                    _LKey(2) = cmds(3)
                    _LKey(3) = cmds(4)
                Case Else
                    _isStandAlone = True
                    ' A stand-alone run requires the folder two levels above the executable's own
                    ' folder to be named RI, compared case-insensitively; for example,
                    ' C:\RI\A\B\tool.exe passes and settings come from C:\RI\$AFS.
                    Dim strExeFile As String = System.Windows.Forms.Application.ExecutablePath
                    strExeFile = System.IO.Path.GetDirectoryName(strExeFile)
                    strExeFile = System.IO.Path.GetDirectoryName(strExeFile)
                    strExeFile = System.IO.Path.GetDirectoryName(strExeFile)
                    If "RI".ToLower <> IO.Path.GetFileName(strExeFile).ToLower Then
                        System.Windows.Forms.MessageBox.Show(Me, "バックアップフォルダが存在しないので、起動できません。", TITLE_WARNINIG, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                        End
                    End If
                    _SetPath = System.IO.Path.Combine(strExeFile, "$AFS")
            End Select

            Dim strErrTitle As String = ""
            ' A local SFS.dat supplies the secret-folder info directly; without it, the info is
            ' queried only for non-stand-alone runs where the feature is installed. Failures are
            ' reported but startup continues.
            If File.Exists(Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "SFS.dat")) <> True Then
                If _isStandAlone <> True AndAlso IsInstalledSfs() = True Then
                    If GetSecretFolderInfo(_listSecretFolder, strErrTitle, "") = False Then '#1.83.6
                        MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodInfo.GetCurrentMethod.Name & vbCrLf & strErrTitle, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            Else
                If SetSecretFolderInfo(_listSecretFolder, System.IO.Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "SFS.dat"), strErrTitle) = False Then '#1.83.6
                    MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodInfo.GetCurrentMethod.Name & vbCrLf & strErrTitle, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If

            ' The log folder must exist before the access log is created on it, and the startup
            ' entry is written before the main form is created.
            If IO.Directory.Exists(AddFolderSlash(_LogPath)) = False Then
                IO.Directory.CreateDirectory(AddFolderSlash(_LogPath))
            End If
            _AccessLog = New AccessLog.AccessLog(_LogPath)
            _AccessLog.WriteLog(enmLogKind.client, Now, enmMessageLevel.Info, System.Reflection.MethodInfo.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, 0, 0, 0, "", "AirBackRestore起動", "", "", "")
            _frmAirBackRestore = New frmAirBackRestore
            _frmAirBackRestore.Show() 'この画面をshowしないとstartupにならない
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Me, "リストア起動できません。" & vbCrLf & ex.Message, TITLE_WARNINIG, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            End
        End Try
    End Sub
    ''' <summary>
    ''' Returns True as soon as one process with the agent name is found; any exception while
    ''' listing processes yields False.
    ''' </summary>
    Public Function IsAgentRunning() As Boolean
        Try
            Dim agents As Process() = Process.GetProcessesByName("AirBackAgent")

            Dim isRunning As Boolean = False
            Dim agent As Process
            For Each agent In agents
                isRunning = True
                Exit For
            Next
            Return isRunning
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class

' Main restore window that hosts a SettingRestore control and connects it to frmStartup. The
' control's SendRSE and SendRST events go out through frmStartup, and results come back into the
' control through SetRstResult and SetRstReady. On load, the form reads the settings through the
' shared module fields. It then starts the control in restore mode with the first separate setting
' and a backup folder moved onto the executable's drive. Closing asks for confirmation and then
' ends the whole application.
Option Strict On
Option Explicit On 

Imports System.Reflection
Imports SettingRestore

Public Class frmAirBackRestore
    Private Sub SettingRestore1_SendRSE() Handles SettingRestore1.SendRSE
        Call frmStartup.SendRSE()

    End Sub

    Private Sub SettingRestore1_SendRST(ByRef isOK As Boolean) Handles SettingRestore1.SendRST
        ' isOK is ByRef, so the result of frmStartup.SendRST flows back to the control that raised
        ' the event.
        isOK = frmStartup.SendRST()
    End Sub
    Public Sub SetRstResult(ByVal iRet As Integer)

        SettingRestore1.SetRstResult(iRet)
    End Sub
    Public Sub SetRstReady(ByVal IsReady As Boolean)

        SettingRestore1.SetRstReady(True)
    End Sub

    Private Sub frmAirBackRestore_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' -------------------------------------------------
            ' 自己情報の登録.
            ' -------------------------------------------------
            Dim ver As Version = My.Application.Info.Version
            Me.Text = Me.Text + "   Version " + ver.Major.ToString + "." + ver.Minor.ToString + "." + ver.Build.ToString

            ' Read fills _SettingMain and _SettingsSeparate by reference; if it fails, Load
            ' returns before Init and the control is never initialised.
            _RdWrSettingFiles = New ReadWriteSettingFiles.ReadWriteSettingFiles(_SetPath, _LogPath)
            ' バックアップ先設定ファイルを読込む
            If Not _RdWrSettingFiles.Read(_SetPath, True, _SettingMain, _SettingsSeparate) Then
                MessageBox.Show(Me, "バックアップ先設定ファイルの読込みに失敗しました。", "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            ' Only index 0 of both tSeparateFile and _SettingsSeparate is used, so both arrays
            ' must have at least one element.
            Me.SettingRestore1.Init(SettingRestore.SettingRestore.enmModeRestore.ModeRestore _
                                    , _SetPath, _LogPath, Me.ChangeRealPath(_SettingMain.tSeparateFile(0).BackupToFolder), _SettingMain, 0, _SettingsSeparate(0), _AccessLog, Nothing, "")
        Catch ex As Exception
            MessageBox.Show(Me, MethodBase.GetCurrentMethod.Name + ":" + ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function ChangeRealPath(ByVal srcPath As String) As String
        Try
            Dim curAppPath As String = Application.ExecutablePath
            ' UNC paths that start with a double backslash are returned unchanged.
            If srcPath.Substring(0, 2) = "\\" Then
                ChangeRealPath = srcPath
                Return ChangeRealPath
            End If
            'システムコマンド道理に置き換える。
            ChangeRealPath = curAppPath.Substring(0, 2) + srcPath.Substring(2, srcPath.Length - 2)
        Catch ex As Exception
            ' For example, a srcPath shorter than two characters makes Substring throw, and the
            ' function returns "".
            MessageBox.Show(Me, MethodBase.GetCurrentMethod.Name + ":" + ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ChangeRealPath = ""
        End Try
    End Function

    Private Sub frmAirBackRestore_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If MessageBox.Show(Me, "FileBackupリストアを終了しますか？", "FileBackup 確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then
            ' Cancelling keeps the window open, so FormClosed does not run.
            e.Cancel = True
            Return
        End If

    End Sub

    Private Sub frmAirBackRestore_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        End

    End Sub

    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.Click
        Me.Close()
    End Sub
End Class

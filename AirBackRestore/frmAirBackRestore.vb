' Sets up the restore screen and hands the loaded settings to the embedded SettingRestore control.
' On load it shows a wait dialog, sets the title and icon for the current program mode, and reads
' the backup-destination settings into shared fields. Unless running standalone, it also seeds
' each local destination with a settings file and derives a daily password from the license key.
' The settings read must succeed before SettingRestore.Init runs; on failure, Init is skipped.
' Closing asks for confirmation and then ends the whole application.
Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Reflection
Imports System.Resources
Imports CommonVB
Imports CommonVB.CommonFunc
Imports ReadWriteXML
Imports ReadWriteXML.ReadWriteConfigXML
Imports SettingRestore
Imports SettingRestore.SettingRestore
Imports System.Text

Public Class frmAirBackRestore

    ''' <summary>
    ''' Each argument is the first byte of one ASCII-encoded license-key part, passed by reference.
    ''' </summary>
    Private Declare Function GetIDFromLicenseKey Lib "AirBackCommons.dll" ( _
        ByRef lk1 As Byte, ByRef lk2 As Byte, ByRef lk3 As Byte, ByRef lk4 As Byte) As UInteger

    ''' <summary>
    ''' The password is written into a caller-supplied byte buffer that starts at the element passed
    ''' by reference; GetOneDayPassword supplies 11 bytes.
    ''' </summary>
    Private Declare Function GetTodaysPassword Lib "AirBackCommons.dll" ( _
        ByVal ID As UInteger, ByRef password As Byte) As Boolean

    'フォームロード時
    '******************************************************************************
    '機能          :フォームロード時
    '******************************************************************************
    Private Sub frmAirBackRestore_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The Finally block closes this dialog on every path, including the early Exit Sub after a
        ' failed read and any exception.
        Dim frmSplashAirBackRestore As New dlgWait

        Try

            'AirBackとLBFileの差別化
            If _eModeProg = enmModeProg.LBFileBackup Then
                'クラウドバックアップ時のロゴ表示
                Icon = _rm.GetObject("iconLB")
                Text = CStr(_rm.GetObject("nameProductShort")) & "   Version " & CStr(_rm.GetObject("version"))
            Else
                'AirBack時のロゴ表示
                Icon = My.Resources.AirBack
                Dim VI = My.Application.Info.Version
                Text = String.Format("{0}   Version {1}.{2}.{3}", String.Format(Text, IndividualValue.PRODUCT_NAME),
                    VI.Major.ToString, VI.Minor.ToString, VI.Build.ToString)
            End If

            frmSplashAirBackRestore.Show()

            ' Lets the wait dialog paint before the XML read blocks the UI thread.
            Application.DoEvents()

            'バックアップ先設定ファイルの読込み
            _RdWrSettingXML = New ReadWriteConfigXML(_SetPath, _LogPath, ReadWriteConfigXML.enmMode.BothConfig2xml, _AccessLog)
            Dim errorMessage As String = ""

            ' On a failed read the method returns before Init, so the restore control is left
            ' uninitialised.
            If _RdWrSettingXML.Read(_SetPath, _SettingMain, _SettingsSeparate, errorMessage, True) = False Then
                Me.Cursor = Cursors.Default
                MessageBox.Show(Me, "バックアップ先設定ファイルの読込みに失敗しました。", TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' HardDisk is the default mode, and it is replaced only when running standalone.
            Dim restoreMode As enmModeRestore = enmModeRestore.HardDisk
            'StandAloneの場合
            If _isStandAlone = True Then
                restoreMode = enmModeRestore.StandAlone
            Else
                ' Writes settings files into the destination folders before the restore control is
                ' initialised.
                MakeSettingForBackupTo()

            End If

            '----------------------------------------------------
            'リストア設定
            Dim seinssKey As String = ""
            If _isStandAlone = False Then
                ' Standalone runs pass an empty password to Init.
                seinssKey = GetOneDayPassword()

            End If
            Me.SettingRestore.Init(restoreMode, _SetPath, _LogPath, _SettingMain, _SettingsSeparate, _AccessLog, _LKey, seinssKey, _rm)

            Me.Cursor = Cursors.Default

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(Me, MethodBase.GetCurrentMethod().ReflectedType.Name + ":" + MethodBase.GetCurrentMethod().Name + vbCrLf + ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            'スプラッシュ終了
            If frmSplashAirBackRestore IsNot Nothing Then
                frmSplashAirBackRestore.Close()
                frmSplashAirBackRestore = Nothing

            End If
        End Try

    End Sub

    Public Function GetOneDayPassword() As String
        Try
            ' A usable key needs exactly four parts, each of them non-empty; anything else yields
            ' an empty string.
            If _LKey Is Nothing OrElse Not _LKey.Length = 4 Then Return ""

            If _LKey(0) = "" Or _LKey(1) = "" Or _LKey(2) = "" Or _LKey(3) = "" Then
                Return ""

            End If

            'パスワードの取得
            Dim bKey1 As Byte() = Encoding.ASCII.GetBytes(_LKey(0))
            Dim bKey2 As Byte() = Encoding.ASCII.GetBytes(_LKey(1))
            Dim bKey3 As Byte() = Encoding.ASCII.GetBytes(_LKey(2))
            Dim bKey4 As Byte() = Encoding.ASCII.GetBytes(_LKey(3))

            ' Only the first character of each part is used. For example, the parts "K1", "Z9",
            ' "M0" and "Q7" pass the bytes for 'K', 'Z', 'M' and 'Q'.
            Dim megID As UInteger = GetIDFromLicenseKey(bKey1(0), bKey2(0), bKey3(0), bKey4(0))

            ' Bound 10 gives an 11-byte buffer filled with zeros. Any bytes the native call leaves
            ' unwritten become NULs, which are trimmed after decoding.
            Dim bPassword(10) As Byte
            GetTodaysPassword(megID, bPassword(0))
            Dim tmp As String = System.Text.Encoding.ASCII.GetString(bPassword).TrimEnd(vbNullChar)

            Return tmp

        Catch ex As Exception
            ' An exception gives the same empty result as an invalid key.
            Return ""
        End Try

    End Function

    'Settingファイルの書込み
    '******************************************************************************
    '機能          :Settingファイルの書込み
    '******************************************************************************
    Private Function MakeSettingForBackupTo() As Boolean

        Try

            '設定ファイルの読込み
            Dim RdWrSettingXML As New ReadWriteConfigXML(_SetPath, _LogPath, ReadWriteConfigXML.enmMode.BothConfig2xml, _AccessLog)
            ' The settings are read into local objects, so the shared _SettingMain and
            ' _SettingsSeparate are untouched.
            Dim SettingMain As New clsSettingMain
            Dim SettingsSeparate As clsSeparateSettings() = Nothing
            Dim errorMessage As String = ""

            If RdWrSettingXML.Read(_SetPath, SettingMain, SettingsSeparate, errorMessage, True) = False Then
                MessageBox.Show(Me, "設定ファイルの読込みに失敗しました。" + vbCrLf + errorMessage, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            Dim xmlPath As String = ""
            Dim xmlFileName As String = ""
            For i As Integer = 0 To SettingMain.tSeparateFile.Count - 1
                ' Cloud destinations get no settings file.
                If SettingMain.tSeparateFile(i).Cloud = True Then Continue For

                ' For example, a Dst of "D:\Backup" gives "D:\Backup\RI\$AFS\AirBackFS.xml".
                xmlPath = SettingMain.tSeparateFile(i).Dst + "\RI\$AFS"
                xmlFileName = xmlPath + "\AirBackFS.xml"

                ' The folder is never created here, so a destination without an existing RI\$AFS
                ' folder is skipped.
                If System.IO.Directory.Exists(xmlPath) = False Then Continue For

                ' An existing file is never overwritten.
                If System.IO.File.Exists(xmlFileName) Then Continue For

                ' The loop index i is passed so Write receives which destination entry is being
                ' written.
                RdWrSettingXML.Write(xmlPath, SettingMain, SettingsSeparate, errorMessage, True, i)
            Next


            Return True

        Catch ex As Exception
            MessageBox.Show(Me, MethodBase.GetCurrentMethod().ReflectedType.Name + ":" + MethodBase.GetCurrentMethod().Name + vbCrLf + ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    '******************************************************************************
    '機能          :パスの変更
    '******************************************************************************
    Private Function ChangeRealPath(ByVal srcPath As String) As String

        Try

            Dim exePath As String = Application.ExecutablePath

            ' UNC paths ("\\server\...") have no drive letter to replace and are returned
            ' unchanged.
            If srcPath.StartsWith("\\") = True Then
                Return srcPath
            End If

            ' Swaps the first two characters (drive letter and colon) for the executable's drive.
            ' For example, an executable at "E:\App\x.exe" turns "C:\Data" into "E:\Data". A
            ' srcPath shorter than two characters throws, which shows the error and returns "".
            Return exePath.Substring(0, 2) + srcPath.Substring(2, srcPath.Length - 2)

        Catch ex As Exception
            MessageBox.Show(Me, MethodBase.GetCurrentMethod().ReflectedType.Name + ":" + MethodBase.GetCurrentMethod().Name + vbCrLf + ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return ""
        End Try

    End Function

    '******************************************************************************
    '機能          :終了確認
    '******************************************************************************
    Private Sub frmAirBackRestore_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If MessageBox.Show(Me, "リストアを終了しますか？", TITLE_CONFIRM, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Cancel Then
            ' Cancelling keeps the form open.
            e.Cancel = True
        End If

    End Sub

    '******************************************************************************
    '機能          :アプリケーション終了
    '******************************************************************************
    Private Sub frmAirBackRestore_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Try
            ' Closing this form ends the whole application.
            Application.Exit()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.Click
        ' Close raises FormClosing, so the button also goes through the confirmation prompt.
        Me.Close()

    End Sub

    Private Sub SettingRestore_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingRestore.Load

    End Sub
End Class

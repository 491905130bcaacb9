''' <summary>
''' 設定ファイルを読む間に出す「しばらくお待ちください」の画面 (Show で開き、Close で閉じる)
''' </summary>
Public Class dlgWait

    Private Sub dlgWait_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The icon follows the branding that frmStartup picked from whether the FileBackup
        ' resource file exists beside the exe.
        If _eModeProg = enmModeProg.LBFileBackup Then
            Me.Icon = CType(_rm.GetObject("iconLB"), Icon)
        Else
            Me.Icon = My.Resources.AirBack
        End If
    End Sub
End Class

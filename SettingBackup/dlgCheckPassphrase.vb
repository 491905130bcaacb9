''' <summary>
''' Shows the passphrase supplied by the caller only after the typed security password, once hashed,
''' matches a value stored under the current user's registry.
''' </summary>
Public Class dlgCheckPassphrase
    ''' <summary>
    ''' Set through SetPassphrase before the dialog is used; it stays hidden until btnCheck_Click
    ''' succeeds.
    ''' </summary>
    Private _passphrase As String

    ''' <summary>
    ''' 実際に使っている暗号パスワード
    ''' </summary>
    Public WriteOnly Property SetPassphrase() As String
        Set(ByVal Value As String)
            _passphrase = Value
        End Set
    End Property

    ''' <summary>
    ''' セキュリティパスワードの確認
    ''' </summary>
    Private Sub btnCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheck.Click
        Try
            Dim rk As Microsoft.Win32.RegistryKey
            Dim strRegPassword As String = ""                'レジストリのパスワード

            'レジストリからパスワードを取得
            rk = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\RI\RX77C-111", False)
            If Not rk Is Nothing Then
                strRegPassword = CStr(rk.GetValue("PW", ""))
                rk.Close()
            End If
            'セキュリティパスワードの確認
            If strRegPassword <> CommonVB.CommonFunc.CalcMD5(Me.txtSystem.Text) Then
                MessageBox.Show(Me, "セキュリティパスワードが一致しません。", "FileBackup 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            Me.txtPassphrase.Text = _passphrase

        Catch ex As Exception
            ' Any exception, such as a registry access error, is shown with the method name in
            ' front and leaves the passphrase hidden.
            System.Windows.Forms.MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub

End Class

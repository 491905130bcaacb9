''' <summary>
''' Dialog that asks for a passphrase twice and, only when both entries match, raises SendPassphrase
''' with the value returned by CommonVB.CommonFunc.DoEncryptPassphrase, then closes with OK; Cancel
''' closes without raising it.
''' </summary>
Public Class dlgInputPassPhrase

    Friend Event SendPassphrase(ByVal passPhrase As String)

    Private _PassPhrase As String = ""
    Friend WriteOnly Property SetPassPhrase() As String
        Set(ByVal value As String)
            _PassPhrase = value
        End Set
    End Property

    ''' <summary>
    ''' Both boxes are cleared on each load, so a reshown dialog never keeps earlier input.
    ''' </summary>
    Private Sub dlgInputPassPhrase_Load(sender As Object, e As EventArgs) Handles Me.Load
        txtPassphrese1.Text = ""
        txtPassphrese2.Text = ""
    End Sub


    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Try
            'パスフレーズの一致を確認する。
            If txtPassphrese1.Text <> txtPassphrese2.Text Then
                MessageBox.Show(Me, "入力パスワードと再入力パスワードが一致しません。" & vbCrLf & "確認の上、再入力してください。", "FileBackup 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' On mismatch the dialog stays open for re-entry.
                Exit Sub
            End If

            ' Two empty boxes count as matching, so an empty entry still reaches
            ' DoEncryptPassphrase; listeners get the value before the dialog closes.
            RaiseEvent SendPassphrase(CommonVB.CommonFunc.DoEncryptPassphrase(txtPassphrese1.Text))
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ' Any exception leaves the dialog open.
            MessageBox.Show(Me, ex.ToString, "OK_Button_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class

' Dialog that asks for a passphrase twice, checks it, and hands only the encrypted form to the
' owner through the SendPassphrase event. The caller can preload an encrypted value through
' SetPassPhrase before the form loads. Load decrypts that value into the first box and clears the
' second, so the user must retype it to confirm. OK raises the event, then closes with
' DialogResult.OK.
Imports CommonVB

Public Class dlgInputPassPhrase

    Friend Event SendPassphrase(ByVal passPhrase As String)  'Pass Phrase送信

    ''' <summary>
    ''' Read only in Load, so it must be set before the form is shown.
    ''' </summary>
    Private _PassPhrase As String = ""
    Friend WriteOnly Property SetPassPhrase As String
        Set(value As String)
            Me._PassPhrase = value
        End Set
    End Property


    Private Sub dlgInputPassPhrase_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        'アイコンをセット
        If Not _rm Is Nothing Then
            Me.Icon = CType(_rm.GetObject("iconLB"), Icon)
        Else
            Me.Icon = My.Resources.AirBackIcon
        End If
        Me.txtPassphrese1.Text = CommonFunc.DoDecryptPassphrase(_PassPhrase)
        Me.txtPassphrese2.Text = ""


    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            '入力チェック
            If Me.txtPassphrese1.Text = "" OrElse Me.txtPassphrese1.Text.TrimEnd = "" Then
                MessageBox.Show(Me, _
                                "パスワードを設定してください。", _
                                CommonFunc.TITLE_ATTENTION, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
                Return

            ElseIf Me.txtPassphrese1.Text <> Me.txtPassphrese2.Text Then
                MessageBox.Show(Me, _
                                "入力パスワードと再入力パスワードが一致しません。" & vbCrLf & "確認の上、再入力してください。", _
                                CommonFunc.TITLE_ATTENTION, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
                Return
            End If

            ' Handlers run synchronously before the close, so the owner gets the encrypted value
            ' while the dialog is still open.
            RaiseEvent SendPassphrase(CommonFunc.DoEncryptPassphrase(Me.txtPassphrese1.Text))

            Me.DialogResult = Windows.Forms.DialogResult.OK


            Me.Close()


        Catch ex As Exception
            ' Failures, including those thrown by event handlers, leave the dialog open.
            MessageBox.Show(Me, _
                System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name & ":" & System.Reflection.MethodInfo.GetCurrentMethod.Name & vbCrLf & ex.Message, _
                CommonFunc.TITLE_ERROR, _
                 MessageBoxButtons.OK, _
                 MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Cancel closes without raising SendPassphrase.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel


        Me.Close()
    End Sub
End Class

''' <summary>
''' サポートデータ作成後の案内（Personal 版：作成したファイルはお問い合わせフォームから送る）
''' </summary>
Public Class dlgAfterMakeSupportData
    Inherits System.Windows.Forms.Form

    Private WithEvents lblMsg As New Label
    Private WithEvents OK_Button As New Button

    ''' <summary>
    ''' Built entirely in code: a fixed, centered dialog whose OK button is also the AcceptButton,
    ''' so Enter closes it too.
    ''' </summary>
    Public Sub New()
        Me.Text = "サポートデータ"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(400, 120)
        lblMsg.AutoSize = True
        lblMsg.Location = New Point(12, 12)
        lblMsg.Text = "作成したサポートデータは、下記のお問い合わせフォームから" & vbCrLf & _
                      "添付して送信してください。" & vbCrLf & vbCrLf & "http://personal.vendor.example/contact.html"
        OK_Button.Text = "OK"
        OK_Button.Location = New Point(313, 85)
        ' Under ShowDialog a button's DialogResult closes the form and returns OK without a Click
        ' handler.
        OK_Button.DialogResult = DialogResult.OK
        Me.AcceptButton = OK_Button
        Me.Controls.Add(lblMsg)
        Me.Controls.Add(OK_Button)
    End Sub

    Private Sub dlgAfterMakeSupportData_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The icon comes from modActivation's resource set when it is loaded, and its "iconLB"
        ' entry must be an Icon or DirectCast throws; otherwise the built-in icon is used.
        If modActivation._rm IsNot Nothing Then
            Me.Icon = DirectCast(modActivation._rm.GetObject("iconLB"), Icon)
        Else
            Me.Icon = My.Resources.AirBackIcon
        End If
    End Sub
End Class

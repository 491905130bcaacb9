''' <summary>
''' Collects free text from the user and hands it to subscribers of `SendContentAndKind`, converted
''' to full-width characters, when OK is pressed. OK and Cancel close the dialog with matching
''' results.
''' </summary>
Public Class dlgPermitSendFile
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Public Event SendContentAndKind(ByVal report As String)

    Private Sub dlgPermitSendFile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If _rm IsNot Nothing Then
            Me.Icon = _rm.GetObject("iconLB")
        Else
            Me.Icon = My.Resources.AirBackIcon
        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            ' Handlers run before the dialog closes; if one throws, the error is logged and the
            ' dialog stays open.
            RaiseEvent SendContentAndKind(StrConv(txtQuery.Text, VbStrConv.Wide))
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class

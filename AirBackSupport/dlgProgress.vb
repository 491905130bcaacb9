''' <summary>
''' Sets up the progress dialog on load, picking its icon and blanking the three status labels until
''' progress is reported.
''' </summary>
Public Class dlgProgress

    Private Sub dlgProgress_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Uses the embedded AirBack icon when no shared resource manager is set.
        If modActivation._rm IsNot Nothing Then
            Me.Icon = DirectCast(modActivation._rm.GetObject("iconLB"), System.Drawing.Icon)
        Else
            Me.Icon = My.Resources.AirBackIcon
        End If

        Me.lblMsg.Text = ""
        Me.lblSizeAll.Text = ""
        Me.lblSizePart.Text = ""

    End Sub
End Class

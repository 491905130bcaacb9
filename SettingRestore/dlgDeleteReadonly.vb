''' <summary>
''' 削除の前に読み取り専用の項目の扱いを選ぶ。
''' ShowDialog の戻り値: Yes=読み取り専用も削除 Ignore=読み取り専用は残す Cancel=中止
''' </summary>
Public Class dlgDeleteReadonly

    ''' <summary>
    ''' Takes the dialog icon "iconLB" from the shared resource manager modCommon._rm when it
    ''' exists, and otherwise the built-in AirBackIcon.
    ''' </summary>
    Private Sub dlgDeleteReadonly_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If modCommon._rm IsNot Nothing Then
            Me.Icon = CType(modCommon._rm.GetObject("iconLB"), System.Drawing.Icon)
        Else
            Me.Icon = My.Resources.AirBackIcon
        End If
    End Sub
End Class

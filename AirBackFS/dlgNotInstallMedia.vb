''' <summary>
''' 設定の保存前に、接続できないバックアップ先を示して保存を続けるか尋ねる。
''' ShowDialog の戻り値: OK=このまま保存 Cancel=設定へ戻る
''' </summary>
Public Class dlgNotInstallMedia

    ''' <summary>接続できないバックアップ先の一覧</summary>
    Public WriteOnly Property SetNotInstall() As List(Of String)
        Set(ByVal value As List(Of String))
            ' Clearing first makes each assignment replace the listed destinations instead of
            ' adding to those already shown; an empty list leaves the box empty.
            lstFolder.Items.Clear()
            lstFolder.Items.AddRange(value.ToArray)
        End Set
    End Property

    Private Sub dlgNotInstallMedia_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.AirBackIcon
    End Sub
End Class

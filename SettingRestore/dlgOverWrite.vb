''' <summary>
''' リストア先に同じ名前のファイルがあるときの上書き確認。
''' ShowDialog の戻り値: Yes=上書き OK=すべて上書き No=上書きしない Ignore=すべて上書きしない Cancel=中止
''' </summary>
Public Class dlgOverWrite

    ''' <summary>
    ''' Builds the overwrite prompt naming the file, adds a read-only note when isReadonly is True,
    ''' and places the dialog at loc. The Load handler picks the icon the same way as the other
    ''' dialogs.
    ''' </summary>
    Public Sub New(ByVal isReadonly As Boolean, ByVal fileName As String, ByVal loc As Point)
        InitializeComponent()
        lblMsg.Text = String.Format("「{0}」は既に存在します。" & vbCrLf & "上書きしますか？", fileName)
        If isReadonly Then lblMsg.Text &= vbCrLf & "(読み取り専用のファイルです)"
        Me.Location = loc
    End Sub

    Private Sub dlgOverWrite_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If modCommon._rm IsNot Nothing Then
            Me.Icon = CType(modCommon._rm.GetObject("iconLB"), System.Drawing.Icon)
        Else
            Me.Icon = My.Resources.AirBackIcon
        End If
    End Sub
End Class

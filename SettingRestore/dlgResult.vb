''' <summary>
''' Shows the counts handed to the constructor, as a total, a success count and a failure count for
''' each of two groups (F and D), under a title that depends on the action mode.
''' </summary>
Public Class dlgResult

    Private _eActMode As RestoreOrDelete.enmActModeUI
    Private _cntSumF As Long = 0
    Private _cntOkF As Long = 0
    Private _cntNgF As Long = 0
    Private _cntSumD As Long = 0
    Private _cntOkD As Long = 0
    Private _cntNgD As Long = 0

    ''' <summary>
    ''' The counts are only stored here and are copied into the labels at Load, so changing them
    ''' after the form is shown has no effect.
    ''' </summary>
    Public Sub New( _
            ByVal eActMode As RestoreOrDelete.enmActModeUI, _
            ByVal cntSumF As Long, _
            ByVal cntOkF As Long, _
            ByVal cntNgF As Long, _
            ByVal cntSumD As Long, _
            ByVal cntOkD As Long, _
            ByVal cntNgD As Long)
        InitializeComponent()
        _eActMode = eActMode
        _cntSumF = cntSumF
        _cntOkF = cntOkF
        _cntNgF = cntNgF
        _cntSumD = cntSumD
        _cntOkD = cntOkD
        _cntNgD = cntNgD
    End Sub

    Private Sub dlgResult_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' If the shared resource manager is set, it supplies the icon and a fixed title; otherwise
        ' the designer title serves as a format string filled with the product name.
        If (Not (modCommon._rm Is Nothing)) Then
            '表題の設定（リソースファイルから取得）
            Me.Icon = CType(modCommon._rm.GetObject("iconLB"), System.Drawing.Icon)
            Me.Text = "FileBackup"
        Else
            '表題の設定（デフォルト）
            Me.Icon = My.Resources.AirBackIcon
            Me.Text = String.Format(Me.Text, CommonVB.IndividualValue.PRODUCT_NAME)
        End If
        '処理種別ごとにダイアログの表題を設定する。
        Select Case _eActMode
            Case RestoreOrDelete.enmActModeUI.Restore
                Me.Text = Me.Text & " リストア処理結果"
            Case RestoreOrDelete.enmActModeUI.Delete
                Me.Text = Me.Text & " 削除処理結果"
        End Select

        '処理結果を表示する。
        lblSumF.Text = _cntSumF.ToString
        lblOkF.Text = _cntOkF.ToString
        lblNgF.Text = _cntNgF.ToString
        lblSumD.Text = _cntSumD.ToString
        lblOkD.Text = _cntOkD.ToString
        lblNgD.Text = _cntNgD.ToString
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub
End Class

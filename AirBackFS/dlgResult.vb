' Shows the outcome of a restore or delete run: the constructor stores the two sets of counts (F
' and D), the Load handler builds the window title and fills the six labels from them, and OK
' closes the dialog.
Option Explicit On
Imports System.Windows.Forms

Public Class dlgResult

#Region "メンバー変数"
    Private _eActMode As RestoreOrDelete.enmActModeUI
    Private _cntSumF As Long = 0
    Private _cntOkF As Long = 0
    Private _cntNgF As Long = 0
    Private _cntSumD As Long = 0
    Private _cntOkD As Long = 0
    Private _cntNgD As Long = 0
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' The counts must be passed in here because Load only reads the fields; they are shown exactly
    ''' as given, and nothing checks that OK plus NG equals the sum.
    ''' </summary>
    Public Sub New(ByVal eActMode As RestoreOrDelete.enmActModeUI, ByVal cntSumF As Long, ByVal cntOkF As Long, ByVal cntNgF As Long, ByVal cntSumD As Long, ByVal cntOkD As Long, ByVal cntNgD As Long)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        _eActMode = eActMode
        _cntSumF = cntSumF
        _cntOkF = cntOkF
        _cntNgF = cntNgF
        _cntSumD = cntSumD
        _cntOkD = cntOkD
        _cntNgD = cntNgD

    End Sub
#End Region

#Region "フォームイベント"
    Private Sub dlgResult_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If _eModeProg = enmModeProg.LBFileBackup Then
            Me.Icon = CType(_rm.GetObject("iconLB"), System.Drawing.Icon)
            Me.Text = "FileBackup"
        Else
            Me.Icon = My.Resources.AirBackIcon
            ' The designer title serves as a format string, so without a {0} placeholder it stays
            ' unchanged.
            Me.Text = String.Format(Me.Text, CommonVB.IndividualValue.PRODUCT_NAME)
        End If

        ' Any other mode leaves the title without a suffix.
        Select Case _eActMode
            Case RestoreOrDelete.enmActModeUI.Restore
                Me.Text = Me.Text & " リストア処理結果"

            Case RestoreOrDelete.enmActModeUI.Delete
                Me.Text = Me.Text & " 削除処理結果"

        End Select

        Me.lblSumF.Text = _cntSumF.ToString
        Me.lblOkF.Text = _cntOkF.ToString
        Me.lblNgF.Text = _cntNgF.ToString

        Me.lblSumD.Text = _cntSumD.ToString
        Me.lblOkD.Text = _cntOkD.ToString
        Me.lblNgD.Text = _cntNgD.ToString

    End Sub
#End Region

#Region "コントロールイベント"
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub
#End Region

End Class

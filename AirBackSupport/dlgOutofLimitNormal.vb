''' <summary>
''' Tells the user that the trial or pre-release usage period has ended and points them to purchase,
''' licence registration or a newer download. The constructor stores the product kind and release
''' stage, and the Load handler uses them to build the title and messages. When the shared resource
''' manager `_rm` is set, product names and contact text come from it; otherwise hard-coded names
''' are picked by those two values. Link clicks first check the internet connection, then open the
''' link text. The close button ends the dialog with OK.
''' </summary>
Public Class dlgOutofLimitNormal

    ''' <summary>
    ''' Product kind and release stage, both overwritten by the constructor; they choose the product
    ''' name and the wording of every message built in the Load handler.
    ''' </summary>
    Private _eAirBack As clsActivation.enmAirBack = clsActivation.enmAirBack.ForPC
    Private _eVersion As userControlSupport.enmVersion = userControlSupport.enmVersion.REGULAR

    Public Sub New(ByVal eAirBack As clsActivation.enmAirBack, ByVal eVersion As userControlSupport.enmVersion)
        Me.InitializeComponent()
        _eAirBack = eAirBack
        _eVersion = eVersion
    End Sub

    Private Sub dlgOutofLimit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strAirbackName As String = CommonVB.IndividualValue.PRODUCT_NAME
        Dim strVersion As String = ""
        Dim strLastStatus As String = ""

        ' The resource branch always uses the regular-product title wording, yet `lblMain` below
        ' still branches on `_eVersion`.
        If _rm IsNot Nothing Then
            Me.Icon = _rm.GetObject("iconLB")
            LinkLabel1.Visible = False
            LinkLabel1.Enabled = False
            Label3.Text = _rm.GetObject("buy") & vbNewLine & "電話：" & _rm.GetObject("telphone") & "  Email：" & _rm.GetObject("Email")
            ' `Height / 2` is a Double, so the new Top is rounded back to an Integer: Top 100 with
            ' Height 25 gives 87.5, which rounds to even as 88.
            lblSub.Top -= lblSub.Height / 2
            Label5.Text = "ご購入前のお問合せにつきましては、" & vbNewLine & "お問い合わせフォームをご利用ください。"
            Label5.Top -= Label5.Height / 2
            LinkLabel2.Text = _rm.GetObject("linkContact")

            strAirbackName = _rm.GetObject("nameProductLong")
            strVersion = " 製品版"
            strLastStatus = "試用"
        Else
            Me.Icon = My.Resources.AirBackIcon

            ' An unmatched value keeps the `PRODUCT_NAME` default.
            Select Case _eAirBack
                Case clsActivation.enmAirBack.ForPC
                    strAirbackName = "Air Back 2 for PC"
                Case clsActivation.enmAirBack.ForMSSQL
                    strAirbackName = "Air Back for MSSQL"
            End Select

            ' An unmatched value leaves both strings empty, so the title is left unchanged.
            Select Case _eVersion
                Case userControlSupport.enmVersion.BETA
                    strVersion = " β版"
                    strLastStatus = "使用"
                Case userControlSupport.enmVersion.RC
                    strVersion = " RC版"
                    strLastStatus = "使用"
                Case userControlSupport.enmVersion.REGULAR
                    strVersion = " 製品版"
                    strLastStatus = "試用"
            End Select
        End If

        ' Prefixes the designer title, e.g. " 製品版" & "試用" & title.
        Me.Text = strVersion & strLastStatus & Me.Text

        If _eVersion = userControlSupport.enmVersion.REGULAR Then
            lblMain.Text = "現在ご利用中の " & strAirbackName & " は試用期間が終了しました。" & vbNewLine & _
                        "引き続きご利用する場合は、製品版を購入するかすでに購入済みの場合は" & vbNewLine & _
                        "ライセンスキーの登録を行って下さい。"
        Else
            lblMain.Text = "現在ご利用中の " & strAirbackName & strVersion & " は使用期間が終了しました。" & vbNewLine & _
                        "引き続きご利用いただける場合は、サンプルソフトのWebサイトから" & vbNewLine & _
                        "最新版の" & strAirbackName & "をダウンロードしてください。"
        End If

        lblSub.Text = "なお、" & strAirbackName & " に関するお問い合わせは" & vbNewLine & "Webサイトの専用フォームにて受け付けております。"

    End Sub

    ''' <summary>
    ''' Both links share this handler, and each link's own text is the target passed to
    ''' `Process.Start`. Any exception, including a failed start, is logged and swallowed, so the
    ''' dialog stays open.
    ''' </summary>
    Private Sub LinkLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked, LinkLabel2.LinkClicked
        Try
            ' Uses the module-level proxy settings, and returns early with a warning so no browser
            ' launch is tried offline.
            If Not modActivation.IsInternetConnected(_proxyUser, _proxyPass, _proxyHost, _isUseIESetting, False) Then
                MessageBox.Show(Me, "インターネット接続ができません。" & vbNewLine & "ネットワーク環境をご確認ください。", "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If

            Select Case True
                Case sender Is LinkLabel1
                    Dim oProcessBrowser As Process = Process.Start(LinkLabel1.Text)
                Case sender Is LinkLabel2
                    Dim oProcessBrowser As Process = Process.Start(LinkLabel2.Text)
            End Select

        Catch ex As Exception
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class

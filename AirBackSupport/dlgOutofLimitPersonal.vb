' Shows the trial-expired notice with a title that reflects the product version, and a link that
' opens the purchase site. The constructor stores the version before Load runs, and Load reads
' that value to build the title. The link handler checks internet access with the shared proxy
' settings before it launches anything.
Imports CommonVB

Public Class dlgOutofLimitPersonal
    ''' <summary>
    ''' Holds the default until the constructor replaces it with the caller's value.
    ''' </summary>
    Dim _eAirBack As clsActivation.enmAirBack = clsActivation.enmAirBack.ForPC
    Dim _eVersion As userControlSupport.enmVersion = userControlSupport.enmVersion.REGULAR

    Public Sub New(ByVal eAirBack As clsActivation.enmAirBack, ByVal eVersion As userControlSupport.enmVersion)

        ' この呼び出しは、Windows フォーム デザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me._eAirBack = eAirBack
        Me._eVersion = eVersion
    End Sub

    Private Sub dlgOutofLimit_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Uses the "iconLB" entry from the shared resource manager when one is set, and the
        ' built-in icon otherwise.
        If _rm IsNot Nothing Then
            Me.Icon = CType(_rm.GetObject("iconLB"), Icon)
        Else
            Me.Icon = My.Resources.AirBackIcon
        End If

        Dim verText As String = ""
        Dim buyText As String = ""
        ' An unmatched version leaves both strings empty, so the title stays as designed; REGULAR,
        ' for example, puts " 製品版" and "試用" in front of it.
        Select Case Me._eVersion
            Case userControlSupport.enmVersion.BETA
                verText = " β版"
                buyText = "使用"
            Case userControlSupport.enmVersion.RC
                verText = " RC版"
                buyText = "使用"
            Case userControlSupport.enmVersion.REGULAR
                verText = " 製品版"
                buyText = "試用"
        End Select

        Me.Text = verText & buyText & Me.Text
        Me.lblMain.Text = "試用期限が切れました。" & vbCrLf _
                        & "引き続きご利用する場合は、" & vbCrLf _
                        & "下記のサイトでお買い求めください。"

    End Sub

    Private Sub LinkLabel_LinkClicked(sender As Object, _
                                      e As LinkLabelLinkClickedEventArgs) _
                                      Handles LinkLabel1.LinkClicked
        Try
            ' Uses the same proxy user, password, host and IE-setting flag as the rest of the
            ' program, so the check follows the configured network path.
            If IsInternetConnected(_proxyUser, _proxyPass, _proxyHost, _isUseIESetting, False) = False Then
                MessageBox.Show(Me, "インターネット接続ができません。" & vbCrLf & _
                                "ネットワーク環境をご確認ください。", _
                                "警告", MessageBoxButtons.OK, _
                                MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' Only LinkLabel1 leads to a launch, and the URL is the label's own visible text.
            Select Case sender Is LinkLabel1
                Case True
                    Dim web As System.Diagnostics.Process = Process.Start(Me.LinkLabel1.Text)
            End Select
        Catch ex As Exception
            ' Any failure, including a failed launch, is only logged with the method name, and the
            ' dialog stays open.
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
        End Try

    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        '正常終了であることを返す
        DialogResult = Windows.Forms.DialogResult.OK
        '終了する
        Me.Close()
    End Sub
End Class

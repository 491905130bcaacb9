''' <summary>
''' A modal proxy-settings dialog that reads shared proxy values into three radio choices (no proxy,
''' IE settings, explicit address) and splits the stored host into four address boxes and a port. OK
''' rebuilds a host string, requires every address box for the explicit choice, and tests the
''' candidate settings with IsInternetConnected. Only when that test passes are the shared fields
''' overwritten and the result set to OK, so a failed test or Cancel leaves them unchanged. The
''' radio handler enables only the boxes that the selected choice uses.
''' </summary>
Public Class dlgProxy

    ''' <summary>フォームロード</summary>
    Private Sub dlgProxy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'アイコンの設定
        If Not _rm Is Nothing Then
            Me.Icon = _rm.GetObject("iconLB")
        Else
            Me.Icon = My.Resources.AirBackIcon
        End If

        ' No IE flag and an empty host mean no proxy; otherwise the IE flag chooses between the IE
        ' option and the explicit-address option.
        If _isUseIESetting = False And _proxyHost = "" Then
            rdbProxy1.Checked = True
        Else
            rdbProxy2.Checked = _isUseIESetting
            rdbProxy3.Checked = Not _isUseIESetting
        End If

        'IP・PORTの分離・設定（IP・PORTは必ずあるものとして）
        Dim utilHosts() As String = Nothing
        utilHosts = _proxyHost.Split(":")
        If (Not utilHosts Is Nothing AndAlso utilHosts.Length = 2) Then
            txtPort.Text = utilHosts(1)
            utilHosts = utilHosts(0).Split(".")
            If (Not utilHosts Is Nothing AndAlso utilHosts.Length = 4) Then
                txtIP1.Text = utilHosts(0)
                txtIP2.Text = utilHosts(1)
                txtIP3.Text = utilHosts(2)
                txtIP4.Text = utilHosts(3)
            End If
        End If

        txtUser.Text = _proxyUser
        txtPass.Text = _proxyPass
    End Sub

    ''' <summary>[OK]押下時処理</summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' With the IE option, the previously stored host is kept and passed on unchanged.
        Dim hostValue As String = _proxyHost
        If rdbProxy1.Checked Then
            ' Credentials are blanked so the no-proxy test and the saved values both carry empty
            ' strings.
            txtUser.Text = ""
            txtPass.Text = ""
            hostValue = ""
        End If


        'ProxyIPがある場合
        If rdbProxy3.Checked Then
            '最小限の入力チェックを行う（入力しているかどうか）
            If (txtIP1.Text.Trim = "" Or _
                txtIP2.Text.Trim = "" Or _
                txtIP3.Text.Trim = "" Or _
                txtIP4.Text.Trim = "" Or _
                txtPort.Text.Trim = "") Then
                MessageBox.Show(Me, "プロキシサーバIP/ポート番号を入力してください。", "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' Leaving here keeps the dialog open and saves nothing.
                Exit Sub
            End If

            hostValue = txtIP1.Text + "." + txtIP2.Text + "." + txtIP3.Text + "." + txtIP4.Text + ":" + txtPort.Text
        End If

        'インターネット接続チェック
        Dim ret As Boolean = IsInternetConnected(txtUser.Text, txtPass.Text, hostValue, rdbProxy2.Checked, True)
        If ret = False Then 'NG

            Dim msg As String = "インターネット接続ができませんでした。"
            ' The failure message mentions the proxy for both the IE and explicit options.
            If rdbProxy1.Checked = False Then
                msg = "プロキシ経由での" + msg
            End If

            MessageBox.Show(Me, msg & vbNewLine & "入力を確認してください。", "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'チェックが終わったら値を格納
        _proxyUser = txtUser.Text
        _proxyPass = txtPass.Text
        _proxyHost = hostValue
        _isUseIESetting = rdbProxy2.Checked

        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    ''' <summary>[キャンセル]押下時処理</summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>ラジオボタンクリック押下時、コントロールのEnabled状態を制御するメソッド</summary>
    Private Sub rdbProxy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbProxy1.CheckedChanged, rdbProxy2.CheckedChanged, rdbProxy3.CheckedChanged
        Select Case True
            ' The sender check makes only the newly checked button drive the boxes, so the
            ' unchecked event from the old button changes nothing.
            Case True = (sender Is rdbProxy1 AndAlso rdbProxy1.Checked)
                txtIP1.Enabled = False
                txtIP2.Enabled = False
                txtIP3.Enabled = False
                txtIP4.Enabled = False
                txtPort.Enabled = False
                txtUser.Enabled = False
                txtPass.Enabled = False
            Case True = (sender Is rdbProxy2 AndAlso rdbProxy2.Checked)
                txtIP1.Enabled = False
                txtIP2.Enabled = False
                txtIP3.Enabled = False
                txtIP4.Enabled = False
                txtPort.Enabled = False
                txtUser.Enabled = True
                txtPass.Enabled = True
            Case True = (sender Is rdbProxy3 AndAlso rdbProxy3.Checked)
                txtIP1.Enabled = True
                txtIP2.Enabled = True
                txtIP3.Enabled = True
                txtIP4.Enabled = True
                txtPort.Enabled = True
                txtUser.Enabled = True
                txtPass.Enabled = True
        End Select
    End Sub

    ''' <summary>数字のみ入力可</summary>
    Private Sub txtkey_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPort.KeyPress, txtIP1.KeyPress, txtIP2.KeyPress, txtIP3.KeyPress, txtIP4.KeyPress
        ' Only digits and backspace get through, so the "." and ":" separators come only from the
        ' code that assembles the host.
        If (e.KeyChar < "0"c Or "9"c < e.KeyChar) And e.KeyChar <> vbBack Then
            e.Handled = True
        End If
    End Sub
End Class

''' <summary>
''' Dialog for entering an activation key after the internet connection has failed. Before showing
''' it, the caller supplies the four-part license key and an activation object through write-only
''' properties. Load picks phone or web instructions. OK checks the typed key's form, verifies it
''' against the license key through the activation object, and then stores both keys in the
''' registry. A flag shared by the buttons and the FormClosing handler keeps the dialog open after
''' any failed step.
''' </summary>
Public Class dlgLocalEntryReg
    ''' <summary>
    ''' Holds four license-key parts, indices 0 to 3. They are passed whole to CompareAKey and one
    ''' by one to SetLicenseKeyToRegistry.
    ''' </summary>
    Private _Lkey() As String = New String(3) {}
    Private _supportID As UInt32
    ''' <summary>
    ''' While False, FormClosing cancels any close. Every failed OK check clears it, and Cancel sets
    ''' it back.
    ''' </summary>
    Private _isCanClosing As Boolean = True
    Private _modeDebug As Boolean = False

    Public WriteOnly Property Activation As clsActivation
        Set(value As clsActivation)
            _Activation = value
        End Set
    End Property

    Public WriteOnly Property LicenseKey As String()
        Set(value As String())
            ' Copies into the existing four-slot array element by element instead of replacing the
            ' array.
            For ii As Integer = 0 To Math.Max(value.Length - 1, _Lkey.Length - 1)
                _Lkey(ii) = value(ii)
            Next
        End Set
    End Property

    Public WriteOnly Property DebugMode As Boolean
        Set(value As Boolean)
            ' Read only in Load, so it must be set before the dialog is shown for the development
            ' page URL to be chosen.
            _modeDebug = value
        End Set
    End Property

    Private Sub dlgLocalEntryReg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A non-null _rm selects phone instructions and an icon taken from it; otherwise the
        ' built-in icon and web instructions are used.
        If _rm IsNot Nothing Then
            Icon = CType(_rm.GetObject("iconLB"), Icon)
            Me.Text = "電話によるライセンス登録"
            Me.lblMsg10.Text = "インターネットに接続ができませんでした。" & vbCrLf &
                "電話によるライセンス認証を行う場合は、" & vbCrLf &
                "ライセンスキーをご用意頂き、下記までご連絡を" & vbCrLf &
                "お願いいたします。" & vbCrLf &
                vbCrLf & "evratia サポートセンター 03-0000-0000" & vbCrLf & "受付時間 平日 10:00～12:00,  13:00～17:00"
        Else
            Icon = My.Resources.AirBackIcon
            Me.Text = "Webによるライセンス登録"
            Me.lblMsg10.Text = "インターネットに接続ができませんでした。" & vbCrLf &
                "Webによるライセンス認証を行う場合は、" & vbCrLf &
                "ライセンスキーをご用意頂き、下記URLにアクセスして" & vbCrLf &
                "アクティベーションキーを取得してください。" & vbCrLf & vbCrLf & If(_modeDebug, "https://www.zalbetra.example/register/airback2/dev.html", "https://www.zalbetra.example/register/airback2/index.html")
        End If
    End Sub

    Private Sub dlgLocalEntryReg_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If Not _isCanClosing Then
            e.Cancel = True
        End If
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Try
            ' Reset first so that a failure left by an earlier click does not block this attempt's
            ' close.
            _isCanClosing = True

            If txtAKey.Text.Trim = "" Then
                MessageBox.Show(Me, "アクティベーションキー情報を入力してください。", "情報", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                _isCanClosing = False
                txtAKey.Focus()
                Return
            ElseIf txtAKey.Text.Length < 12 Then
                MessageBox.Show(Me, "入力桁数が不足しています。", "情報", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                _isCanClosing = False
                txtAKey.Focus()
                Return
            End If

            If _Activation Is Nothing Then
                MessageBox.Show(Me, "アクティベーションクラスが存在しません。", "情報", MessageBoxButtons.OK, MessageBoxIcon.Information)
                _isCanClosing = False
                Return
            End If

            ' ライセンス認証キー再作成で照合

            If Not _Activation.CompareAKey(_Lkey, txtAKey.Text) Then
                MessageBox.Show(Me, "入力されたアクティベーションキーに誤りがあります。", "警告", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                _isCanClosing = False
                Return
            End If

            ' ライセンス認証キーをレジストリへ書き込み

            If Not _Activation.SetLicenseKeyToRegistry(_Lkey(0), _Lkey(1), _Lkey(2), _Lkey(3)) Then
                MessageBox.Show(Me, "ライセンスキーの登録ができません。", "警告", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                _isCanClosing = False
                Return
            End If

            ' アクティべーションキーをレジストリへ書き込む

            If Not _Activation.SetActivationKeyToRegistry(txtAKey.Text.Trim) Then
                MessageBox.Show(Me, "アクティベーションキーの登録ができません。", "警告", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                _isCanClosing = False
                Return
            End If

            ' Reached only when verification and both registry writes succeed. If the
            ' activation-key write fails, the license key written just before it stays stored.
            DialogResult = DialogResult.OK
            Me.Close()

        Catch ex As Exception
            ' Exceptions are only logged with this method's name; no message is shown and
            ' DialogResult is not set.
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        _isCanClosing = True
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtAKey_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAKey.KeyPress
        ' Lets through only ASCII digits, letters of either case and Backspace. Any other typed
        ' character is marked handled and so discarded.
        If ((e.KeyChar < "0"c) Or (e.KeyChar > "9"c)) _
            And ((e.KeyChar < "A"c) Or (e.KeyChar > "Z"c)) _
            And ((e.KeyChar < "a"c) Or (e.KeyChar > "z"c)) _
            And (e.KeyChar <> ControlChars.Back) Then
            e.Handled = True
        End If
    End Sub
End Class

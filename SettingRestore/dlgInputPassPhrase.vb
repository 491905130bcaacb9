' A modal dialog that accepts a typed pass phrase only when it matches the accepted values for the
' chosen mode. The caller sets the stored pass phrase, the media pass phrase, the one-day password
' and the mode through write-only properties before pressing OK, because CheckPassword reads them
' only then. OK runs CheckPassword; on success the typed text goes to _inputPassPhrase and the
' dialog returns DialogResult.OK. Cancel returns DialogResult.Cancel.
Imports CommonVB.CommonFunc

Public Class dlgInputPassPhrase

    Private _PassPhrase As String = ""
    Private _PassPhraseMedia As String = ""
    Private _onedayPassword As String = ""
    ''' <summary>
    ''' Unless the caller sets a mode, AirBack applies, which is the stricter of the two checks.
    ''' </summary>
    Private _eMode As enmModeRestore = enmModeRestore.AirBack

    Public WriteOnly Property SetPassPhrase As String
        Set(ByVal value As String)
            _PassPhrase = value
        End Set
    End Property

    Public WriteOnly Property SetPassPhraseMedia As String
        Set(ByVal value As String)
            _PassPhraseMedia = value
        End Set
    End Property
    Public WriteOnly Property SetOnedayPassword As String
        Set(ByVal value As String)
            _onedayPassword = value
        End Set
    End Property

    Public WriteOnly Property SetMode As enmModeRestore
        Set(ByVal value As enmModeRestore)
            _eMode = value
        End Set
    End Property

    Private Sub dlgInputPassPhrase_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'アイコンをセット
        If Not (_rm Is Nothing) Then
            Me.Icon = CType(_rm.GetObject("iconLB"), System.Drawing.Icon)
        Else
            Me.Icon = My.Resources.AirBackIcon
        End If

        'フォーム初期設定
        txtPassphrese.Text = ""

        txtPassphrese.Focus()

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            'パスワードチェック
            If CheckPassword() Then
                ' A failed check leaves the dialog open, so the user can retry without reopening
                ' it.
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name + ":" + System.Reflection.MethodInfo.GetCurrentMethod().Name + ControlChars.CrLf + ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    '*****************************************************************************************
    ' 機能 : パスワードのチェックを行う関数
    '
    ' 返り値 : True   -   正常終了
    '           False   -   異常終了
    '
    '*****************************************************************************************
    Private Function CheckPassword() As Boolean
        Try
            Dim chDefaultPassword() As Char = New Char(0) {Nothing}
            ' Decryption runs in every mode, so if it throws, the catch below rejects the entry
            ' even in AirBackRestore mode.
            Dim defaultPassword As String = DoDecryptPassphrase(_PassPhrase)

            Select Case _eMode
                Case enmModeRestore.AirBack
                    ' VB's And does not short-circuit, so ChallengePassphrase runs even when the
                    ' first comparison fails.
                    If txtPassphrese.Text = defaultPassword And _
                        ChallengePassphrase(_PassPhraseMedia, txtPassphrese.Text) Then
                        _inputPassPhrase = txtPassphrese.Text
                        Return True
                    End If

                Case enmModeRestore.AirBackRestore

                    ' Restore mode checks only the media pass phrase.
                    If ChallengePassphrase(_PassPhraseMedia, txtPassphrese.Text) Then
                        _inputPassPhrase = txtPassphrese.Text
                        Return True
                    End If
            End Select

            'ワンデーパスワード
            If _onedayPassword <> "" Then
                If txtPassphrese.Text = _onedayPassword Then
                    _inputPassPhrase = txtPassphrese.Text
                    Return True
                End If
            End If

            ' Reached only when no check matched.
            MessageBox.Show(Me, "パスワードが一致しません。" + ControlChars.CrLf + "確認の上、再入力してください。", TITLE_ATTENTION, MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Return False
        Catch ex As Exception
            ' An exception counts as a failed check, so the dialog stays open.
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod.ReflectedType.Name + ":" + System.Reflection.MethodInfo.GetCurrentMethod().Name + ControlChars.CrLf + ex.Message, TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
End Class

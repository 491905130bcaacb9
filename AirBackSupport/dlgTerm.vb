''' <summary>
''' アップロード対象とするファイルの日付の期間を入力する画面
''' </summary>
''' <remarks></remarks>
Public Class dlgTerm

    ''' <summary>対象日取得イベントの定義</summary>
    ''' <param name="dtFrom">対象期間の開始日付</param>
    ''' <param name="dtTo">対象期間の終了日付</param>
    ''' <remarks></remarks>
    Public Event SendTermDays(ByVal dtFrom As Date, ByVal dtTo As Date)

    ''' <summary>
    ''' ロード時に行う処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dlgTerm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Without a loaded resource manager the embedded default icon is used; otherwise the icon
        ' comes from that manager's "iconLB" entry.
        If modActivation._rm Is Nothing Then
            ' アイコンの設定
            Me.Icon = My.Resources.AirBackIcon
        Else
            Me.Icon = CType(modActivation._rm.GetObject("iconLB"), System.Drawing.Icon)
        End If

        ' デフォルトで一週間分の期間を表示
        Dim dtNow As Date = Now
        ' The start keeps the current time of day seven days back, so once times are dropped the
        ' default range covers eight calendar days, today included.
        Me.DateTimePickerFrom.Value = DateAdd(DateInterval.Day, -7, dtNow)
        Me.DateTimePickerTo.Value = dtNow
    End Sub

    ''' <summary>
    ''' 「OK」ボタン押下時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        '期間の大小関係が正しくない場合は警告を表示
        If Me.DateTimePickerFrom.Value > Me.DateTimePickerTo.Value Then
            Dim msg As String = "日付の大小関係に誤りがあります。" & vbCrLf & "正しく入力してください。"
            ' Passing Me as owner keeps the warning modal over this dialog.
            System.Windows.Forms.MessageBox.Show(Me, msg, "注意", _
                System.Windows.Forms.MessageBoxButtons.OK, _
                System.Windows.Forms.MessageBoxIcon.Exclamation)
            ' Leaving before DialogResult is set keeps the dialog open for correction, and no
            ' event is raised.
            Exit Sub
        End If

        ' 未来の日付を指定している場合は警告を表示
        If Me.DateTimePickerFrom.Value > Now Or Me.DateTimePickerTo.Value > Now Then
            ' The check compares against the current time, including the time of day, so a picker
            ' set to today with a later clock time is also rejected.
            Dim msg As String = "未来の日にちは指定できません。" & vbCrLf & "正しく入力してください。"
            System.Windows.Forms.MessageBox.Show(Me, msg, "注意", _
                System.Windows.Forms.MessageBoxButtons.OK, _
                System.Windows.Forms.MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' 対象とする期間の設定
        Dim dtFrom As Date = CDate(Me.DateTimePickerFrom.Value.ToString("yyyy/MM/dd"))
        ' Formatting to a date string and converting back drops the time, so both bounds become
        ' midnight; dtTo is the start of the chosen end day.
        Dim dtTo As Date = CDate(Me.DateTimePickerTo.Value.ToString("yyyy/MM/dd"))

        ' 対象日取得イベントの発生
        RaiseEvent SendTermDays(dtFrom, dtTo)

        ' OK 結果の設定
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        ' Close
        Me.Close()
    End Sub

    ''' <summary>
    ''' 「ｷｬﾝｾﾙ」ボタン押下時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' キャンセル 結果の設定
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

        ' Close
        Me.Close()
    End Sub
End Class

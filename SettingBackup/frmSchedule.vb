''' <summary>
''' Lets the user edit a copy of a backup schedule. Setting dataSchedule stores a deep clone, and
''' the Load handler fills the radio buttons, the five week check boxes and a 24-row hour grid from
''' that copy. The radio and check-box handlers write changes straight back into the copy. On commit
''' the grid is read back into SettingDay and the week choice and time count are validated; then
''' SendSchdule is raised with the copy and the form closes. Cancel closes without raising the
''' event, and every handler shows the method name and the message when an exception is caught.
''' </summary>
Public Class frmSchedule
    ''' <summary>
    ''' Holds the week flags and a day-by-hour table of values; because arrays are reference types,
    ''' assigning this structure shares its arrays, which is why CloneCopy exists.
    ''' </summary>
    Public Structure typSchdule
        Dim IsEveryWeek As Boolean
        Dim IsWeek() As Boolean
        Dim SettingDay(,) As Short

        ''' <summary>
        ''' Must run before any array is used: it makes five week flags, a 7 by 24 table filled with
        ''' -1, and turns on every-week mode.
        ''' </summary>
        Sub Initialize()
            IsEveryWeek = True

            ' ReDim IsWeek(4) gives indices 0 to 4, one per week check box.
            ReDim IsWeek(4)
            ReDim SettingDay(6, 23)

            Dim i As Integer
            For i = 0 To UBound(IsWeek)
                IsWeek(i) = False
            Next

            Dim day As Integer
            Dim time As Integer
            For day = 0 To UBound(SettingDay)
                For time = 0 To UBound(SettingDay, 2)
                    'Scheduleを設定していない時刻を-1と定義する。
                    SettingDay(day, time) = -1
                Next
            Next
        End Sub
        ''' <summary>
        ''' typSchduleのデータのコピーを作成します。
        ''' </summary>
        Function CloneCopy() As typSchdule
            ' Initialize gives the copy its own fresh arrays, so later edits to either side do not
            ' reach the other; Me must already be initialized or UBound fails on Nothing.
            Dim copydata As New typSchdule
            copydata.Initialize()

            copydata.IsEveryWeek = Me.IsEveryWeek

            Dim i As Integer
            ' Both sides come from Initialize, so the bounds match and the loops copy element by
            ' element.
            For i = 0 To UBound(IsWeek)
                copydata.IsWeek(i) = Me.IsWeek(i)
            Next
            Dim day As Integer
            Dim time As Integer
            For day = 0 To UBound(SettingDay)
                For time = 0 To UBound(SettingDay, 2)
                    copydata.SettingDay(day, time) = Me.SettingDay(day, time)
                Next
            Next

            Return copydata
        End Function
    End Structure

    ''' <summary>
    ''' The structure passed here still references the form's working arrays, so a handler receives
    ''' those arrays, not copies.
    ''' </summary>
    Friend Event SendSchdule(ByVal tSchdule As typSchdule)

    ''' <summary>
    ''' Get hands out the working copy itself, with shared arrays, while Set always stores a clone,
    ''' so the caller's value is never edited in place.
    ''' </summary>
    Friend Property dataSchedule() As typSchdule
        Get
            Return _tScheduleEdit
        End Get
        Set(ByVal value As typSchdule)
            _tScheduleEdit = value.CloneCopy()
        End Set
    End Property
    ''' <summary>
    ''' Its arrays stay Nothing until dataSchedule is assigned; Load checks this before touching
    ''' them.
    ''' </summary>
    Private _tScheduleEdit As typSchdule
    Private Sub frmSchedule_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Without an assigned schedule the controls and grid are left unfilled.
            If _tScheduleEdit.IsWeek Is Nothing Then
                Exit Sub
            End If

            If _tScheduleEdit.IsEveryWeek Then
                rdbAllWeek.Checked = True
            Else
                rdbRespectivelyWeek.Checked = True
            End If
            ' When no week is ticked, all-week mode is forced even if IsEveryWeek was False;
            ' rdbAllWeek's handler then stores True.
            If _tScheduleEdit.IsWeek(0) = False And _
                _tScheduleEdit.IsWeek(1) = False And _
                _tScheduleEdit.IsWeek(2) = False And _
                _tScheduleEdit.IsWeek(3) = False And _
                _tScheduleEdit.IsWeek(4) = False Then
                rdbAllWeek.Checked = True
            End If

            ' These assignments fire chkBoxWeek_CheckedChanged only when a value changes, and that
            ' handler writes the same value back.
            chkBoxWeek1.Checked = _tScheduleEdit.IsWeek(0)
            chkBoxWeek2.Checked = _tScheduleEdit.IsWeek(1)
            chkBoxWeek3.Checked = _tScheduleEdit.IsWeek(2)
            chkBoxWeek4.Checked = _tScheduleEdit.IsWeek(3)
            chkBoxWeek5.Checked = _tScheduleEdit.IsWeek(4)

            Dim bolHavingError As Boolean = False

            With DataGridViewWeek
                .SuspendLayout()
                ' Row index is the hour. Column 0 is the label, and column col maps to day col-1,
                ' so the grid may have at most eight columns for SettingDay's 0 to 6 range.
                .RowCount = 24

                Dim row As Integer
                For row = 0 To .RowCount - 1
                    ' For example, row 7 shows "07 時".
                    .Item(0, row).Value = row.ToString("00") & " 時"
                Next

                Dim row2 As Integer
                Dim col As Integer
                For row2 = 0 To .RowCount - 1
                    For col = 1 To .ColumnCount - 1
                        ' -1 shows "--", 30 shows "30" and 5 shows "05"; a value such as 7 is not
                        ' a multiple of 5, so its cell is left empty and an error is reported
                        ' after the loop.
                        If _tScheduleEdit.SettingDay(col - 1, row2) < 0 Then
                            .Item(col, row2).Value = "--"
                        ElseIf _tScheduleEdit.SettingDay(col - 1, row2) Mod 5 <> 0 Then
                            bolHavingError = True
                        Else
                            .Item(col, row2).Value = _tScheduleEdit.SettingDay(col - 1, row2).ToString("00")
                        End If
                    Next
                Next
            End With
            DataGridViewWeek.ResumeLayout()

            If bolHavingError Then
                MessageBox.Show(Me, "設定時刻データに不正な値を持つものがありました。" & vbNewLine _
                   & "スケジュール設定画面において、時刻を確認の上再登録してください。", _
                  "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod().Name & ":" & ex.Message, _
                                  "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCommit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                                                                         Handles btnCommit.Click
        Try
            ' The week check boxes are only required in per-week mode.
            If rdbRespectivelyWeek.Checked Then
                If chkBoxWeek1.Checked = False And _
                                chkBoxWeek2.Checked = False And _
                                chkBoxWeek3.Checked = False And _
                                chkBoxWeek4.Checked = False And _
                                chkBoxWeek5.Checked = False Then
                    MessageBox.Show(Me, "実行する週の選択が必要です。", _
                                                "FileBackup 注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

            End If

            With DataGridViewWeek
                Dim setTimeCount As Integer = 0

                Dim row As Integer
                Dim col As Integer
                For row = 0 To .RowCount - 1
                    For col = 1 To .ColumnCount - 1
                        ' An empty cell or "--" becomes -1. Any other value is converted to Short,
                        ' for example "05" becomes 5, and a non-numeric value throws into the
                        ' Catch.
                        If .Item(col, row).Value Is Nothing OrElse _
                           .Item(col, row).Value.ToString = "--" Then
                            ' SettingDay is overwritten before the count check, so a rejected
                            ' commit still leaves the edited values in the working copy while the
                            ' form stays open.
                            _tScheduleEdit.SettingDay(col - 1, row) = -1
                        Else
                            _tScheduleEdit.SettingDay(col - 1, row) = .Item(col, row).Value
                            setTimeCount += 1
                        End If
                    Next
                Next

                ' If every cell is empty or "--", the count is 0, no event is raised and the
                ' dialog stays open.
                If setTimeCount = 0 Then
                    MessageBox.Show(Me, "最低１個の時刻設定が必要です。", _
                                                "FileBackup 注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            End With

            ' The event is raised before Close, so subscribers read the schedule while the form
            ' still exists.
            RaiseEvent SendSchdule(_tScheduleEdit)

            Me.Close()
        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod().Name & ":" & ex.Message, _
                                  "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                                                                         Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod().Name & ":" & ex.Message, _
                                  "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub rdbAllWeek_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                                                            Handles rdbAllWeek.CheckedChanged
        Try
            ' In all-week mode the boxes are only disabled, so their ticks stay in IsWeek.
            chkBoxWeek1.Enabled = Not rdbAllWeek.Checked
            chkBoxWeek2.Enabled = Not rdbAllWeek.Checked
            chkBoxWeek3.Enabled = Not rdbAllWeek.Checked
            chkBoxWeek4.Enabled = Not rdbAllWeek.Checked
            chkBoxWeek5.Enabled = Not rdbAllWeek.Checked

            _tScheduleEdit.IsEveryWeek = rdbAllWeek.Checked
        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod().Name & ":" & ex.Message, _
                                  "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub chkBoxWeek_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                                                            Handles chkBoxWeek4.CheckedChanged, _
                                                                            chkBoxWeek5.CheckedChanged, _
                                                                            chkBoxWeek3.CheckedChanged, _
                                                                            chkBoxWeek2.CheckedChanged, _
                                                                            chkBoxWeek1.CheckedChanged
        Try
            ' The sender's identity picks which IsWeek index is updated.
            If sender Is chkBoxWeek1 Then
                _tScheduleEdit.IsWeek(0) = chkBoxWeek1.Checked
            End If
            If sender Is chkBoxWeek2 Then
                _tScheduleEdit.IsWeek(1) = chkBoxWeek2.Checked
            End If
            If sender Is chkBoxWeek3 Then
                _tScheduleEdit.IsWeek(2) = chkBoxWeek3.Checked
            End If
            If sender Is chkBoxWeek4 Then
                _tScheduleEdit.IsWeek(3) = chkBoxWeek4.Checked
            End If
            If sender Is chkBoxWeek5 Then
                _tScheduleEdit.IsWeek(4) = chkBoxWeek5.Checked
            End If
        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodInfo.GetCurrentMethod().Name & ":" & ex.Message, _
                                  "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


End Class

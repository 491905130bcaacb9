' Lets the user edit a schedule made of an every-week flag, five week flags and a 7-by-24 table of
' short values, then hands the result to a listener. The caller sets InfoSchedule, which stores a
' clone, before the form loads. Load copies that clone into radio buttons, check boxes and a
' 24-row grid, and the change handlers write flag edits straight back into it. On commit the grid
' is read back into the same clone, checked, and sent through SendSchduleData before the form
' closes; cancel closes without raising the event.
Imports CommonVB

Public Class frmSchedule
    ''' <summary>
    ''' Schedule record; its arrays stay Nothing until Initialize is called, so a default instance
    ''' has no storage.
    ''' </summary>
    Public Structure typSchdule
        Dim IsEveryWeek As Boolean
        Dim IsWeek() As Boolean
        Dim SettingDay(,) As Short
        ''' <summary>
        ''' ReDim takes upper bounds, giving 5 week flags and a 7-by-24 table; -1 marks a cell with
        ''' no time set.
        ''' </summary>
        Public Sub Initialize()
            IsEveryWeek = True
            ReDim IsWeek(4)
            ReDim SettingDay(6, 23)

            For i As Integer = 0 To UBound(IsWeek)
                IsWeek(i) = False
            Next
            For i As Integer = 0 To UBound(SettingDay, 1)
                For j As Integer = 0 To UBound(SettingDay, 2)
                    SettingDay(i, j) = -1
                Next
            Next
        End Sub
        ''' <summary>
        ''' Copying the structure alone would share both arrays, so this builds fresh arrays through
        ''' Initialize and copies element by element. The source must already be initialized,
        ''' because UBound throws on a Nothing array.
        ''' </summary>
        Public Function CloneCopy() As typSchdule
            Dim tSchdule_ As New typSchdule

            tSchdule_.Initialize()
            tSchdule_.IsEveryWeek = IsEveryWeek
            For i As Integer = 0 To UBound(IsWeek)
                tSchdule_.IsWeek(i) = IsWeek(i)
            Next
            For i As Integer = 0 To UBound(SettingDay, 1)
                For j As Integer = 0 To UBound(SettingDay, 2)
                    tSchdule_.SettingDay(i, j) = SettingDay(i, j)
                Next
            Next
            Return tSchdule_
        End Function
    End Structure

    ''' <summary>
    ''' Raised only by a successful commit, carrying the edited schedule.
    ''' </summary>
    Public Event SendSchduleData(ByVal tSchdule As typSchdule)
    ''' <summary>
    ''' The getter returns a structure copy whose arrays are still the form's own.
    ''' </summary>
    Public Property InfoSchedule() As typSchdule
        Get
            Return _tScheduleEdit
        End Get
        Set(ByVal value As typSchdule)
            ' Cloning here keeps the form's edits out of the caller's arrays until the event
            ' delivers them.
            _tScheduleEdit = value.CloneCopy()
        End Set
    End Property
    Private _tScheduleEdit As typSchdule

    Private Sub frmSchedule_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' アイコンセット
            If _rm IsNot Nothing Then Me.Icon = CType(_rm.GetObject("iconLB"), System.Drawing.Icon) _
                Else Me.Icon = My.Resources.AirBackIcon

            ' When InfoSchedule was never set, the arrays are Nothing and the controls are left
            ' unfilled.
            If _tScheduleEdit.IsWeek Is Nothing Then Exit Sub

            ' Setting these Checked values fires the change handlers, which write the same values
            ' back into the clone. If no week flag is set, every-week mode is forced even when
            ' IsEveryWeek is False.
            If _tScheduleEdit.IsEveryWeek Then rdbAllWeek.Checked = True _
                Else rdbRespectivelyWeek.Checked = True
            '2014.11.26 バグ修正 /---/
            If _tScheduleEdit.IsWeek(0) = False And _
               _tScheduleEdit.IsWeek(1) = False And _
               _tScheduleEdit.IsWeek(2) = False And _
               _tScheduleEdit.IsWeek(3) = False And _
               _tScheduleEdit.IsWeek(4) = False Then rdbAllWeek.Checked = True
            '/---/
            chkBoxWeek1.Checked = _tScheduleEdit.IsWeek(0)
            ' Each assignment goes through chkBoxWeek_CheckedChanged, which stores the value again
            ' in IsWeek.
            chkBoxWeek2.Checked = _tScheduleEdit.IsWeek(1)
            chkBoxWeek3.Checked = _tScheduleEdit.IsWeek(2)
            chkBoxWeek4.Checked = _tScheduleEdit.IsWeek(3)
            chkBoxWeek5.Checked = _tScheduleEdit.IsWeek(4)

            With DataGridViewWeek
                .SuspendLayout()
                ' 行＆時刻セット
                .RowCount = 24
                ' Column 0 holds the hour label, so row 7 reads "07 時".
                For i As Integer = 0 To .RowCount - 1
                    .Item(0, i).Value = i.ToString("00") & " 時"
                Next
                ' Grid column j shows SettingDay(j - 1, i), and row i is the hour. For example,
                ' SettingDay(0, 5) = 30 appears in column 1, row 5 as "30", and -1 appears as
                ' "--".
                For i As Integer = 0 To .RowCount - 1
                    For j As Integer = 1 To .ColumnCount - 1
                        If _tScheduleEdit.SettingDay(j - 1, i) < 0 Then .Item(j, i).Value = "--" _
                            Else .Item(j, i).Value = _tScheduleEdit.SettingDay(j - 1, i).ToString("00")
                    Next
                Next
            End With
            DataGridViewWeek.ResumeLayout()
        Catch ex As Exception
            MessageBox.Show(Me, Reflection.MethodInfo.GetCurrentMethod().ReflectedType.Name & ":" & Reflection.MethodInfo.GetCurrentMethod().Name & vbCrLf & ex.Message, CommonFunc.TITLE_ERROR, _
                         MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmSchedule_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    ''' <summary>
    ''' Checks the week selection first, then reads the grid back, then requires at least one set
    ''' cell before notifying and closing.
    ''' </summary>
    Private Sub btnCommit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCommit.Click
        Try
            ' 入力チェック
            If rdbRespectivelyWeek.Checked Then
                ' This check applies only in per-week mode; every-week mode needs no box ticked.
                If chkBoxWeek1.Checked = False And _
                    chkBoxWeek2.Checked = False And _
                    chkBoxWeek3.Checked = False And _
                    chkBoxWeek4.Checked = False And _
                    chkBoxWeek5.Checked = False Then
                    MessageBox.Show(Me, "実行する週の選択が必要です。", CommonFunc.TITLE_ATTENTION, _
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            End If
            ' テーブルから対象時刻を収集する
            With DataGridViewWeek
                ' Counts the cells that hold a value rather than "--".
                Dim iCNT As Integer = 0
                For i As Integer = 0 To .RowCount - 1
                    For j As Integer = 1 To .ColumnCount - 1
                        If .Item(j, i).Value.ToString = "--" Then
                            _tScheduleEdit.SettingDay(j - 1, i) = -1
                        Else
                            ' Cell text that cannot convert to Short throws, and the Catch below
                            ' reports it and keeps the form open. The grid is written into the
                            ' clone before the count check, so an aborted commit still leaves
                            ' these values in the clone.
                            _tScheduleEdit.SettingDay(j - 1, i) = CType(.Item(j, i).Value, Short)
                            iCNT += 1
                        End If
                    Next
                Next
                If iCNT = 0 Then
                    MessageBox.Show(Me, "最低１個の時刻設定が必要です。", CommonFunc.TITLE_ATTENTION, _
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            End With
            ' The structure passed here shares its arrays with the form's clone.
            RaiseEvent SendSchduleData(_tScheduleEdit)
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(Me, Reflection.MethodInfo.GetCurrentMethod().ReflectedType.Name & ":" & Reflection.MethodInfo.GetCurrentMethod().Name & vbCrLf & ex.Message, CommonFunc.TITLE_ERROR, _
                         MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(Me, Reflection.MethodInfo.GetCurrentMethod().ReflectedType.Name & ":" & Reflection.MethodInfo.GetCurrentMethod().Name & vbCrLf & ex.Message, CommonFunc.TITLE_ERROR, _
                         MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enabled = (Checked = False), so the week boxes can be changed only in per-week mode.
    ''' </summary>
    Private Sub rdbAllWeek_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbAllWeek.CheckedChanged
        Try
            chkBoxWeek1.Enabled = rdbAllWeek.Checked = False
            chkBoxWeek2.Enabled = rdbAllWeek.Checked = False
            chkBoxWeek3.Enabled = rdbAllWeek.Checked = False
            chkBoxWeek4.Enabled = rdbAllWeek.Checked = False
            chkBoxWeek5.Enabled = rdbAllWeek.Checked = False
            _tScheduleEdit.IsEveryWeek = rdbAllWeek.Checked
        Catch ex As Exception
            MessageBox.Show(Me, Reflection.MethodInfo.GetCurrentMethod().ReflectedType.Name & ":" & Reflection.MethodInfo.GetCurrentMethod().Name & vbCrLf & ex.Message, CommonFunc.TITLE_ERROR, _
                         MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves all five boxes; the sender's identity selects which IsWeek index to
    ''' update.
    ''' </summary>
    Private Sub chkBoxWeek_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBoxWeek1.CheckedChanged, _
                                                                                                       chkBoxWeek2.CheckedChanged, _
                                                                                                       chkBoxWeek3.CheckedChanged, _
                                                                                                       chkBoxWeek4.CheckedChanged, _
                                                                                                       chkBoxWeek5.CheckedChanged
        Try
            ' Box n maps to IsWeek(n - 1). If the clone was never initialized, this throws and the
            ' error box is shown.
            If sender Is chkBoxWeek1 Then _tScheduleEdit.IsWeek(0) = chkBoxWeek1.Checked
            If sender Is chkBoxWeek2 Then _tScheduleEdit.IsWeek(1) = chkBoxWeek2.Checked
            If sender Is chkBoxWeek3 Then _tScheduleEdit.IsWeek(2) = chkBoxWeek3.Checked
            If sender Is chkBoxWeek4 Then _tScheduleEdit.IsWeek(3) = chkBoxWeek4.Checked
            If sender Is chkBoxWeek5 Then _tScheduleEdit.IsWeek(4) = chkBoxWeek5.Checked
        Catch ex As Exception
            MessageBox.Show(Me, Reflection.MethodInfo.GetCurrentMethod().ReflectedType.Name & ":" & Reflection.MethodInfo.GetCurrentMethod().Name & vbCrLf & ex.Message, CommonFunc.TITLE_ERROR, _
                         MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class

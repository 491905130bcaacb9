' Shows a dialog for choosing a backup destination folder, with one DispDriveInfo row per drive
' from the shared SingletonDrives instance, stacked inside PanelDrives. Load builds the rows and
' checks the first one. The browse button validates a chosen folder and checks the row for its
' root drive. OK raises DriveSelected with the text box contents. A timer compares the snapshot of
' drives last shown, _lstDrive, with _lstChgDrives, and rebuilds the rows only when they differ;
' it also copies any change in the form's Tag into the text box.
Option Explicit On
Imports System.IO

Public Class dlgSelectNewDrive
    Public Event DriveSelected(ByVal drivePath As String)
    ''' <summary>
    ''' One row control per drive, replaced entirely on each InitPanelDrive call.
    ''' </summary>
    Private _DispDriveInfo As List(Of DispDriveInfo.DispDriveInfo)
    ''' <summary>
    ''' Snapshot of the drives last shown, each entry holding the drive name, a comma, then "1" if
    ''' the drive was ready or "0" if not.
    ''' </summary>
    Private _lstDrive() As String
    Private _sing As CommonVB.SingletonDrives
    ''' <summary>
    ''' Last Tag value seen by the timer, so the text box is overwritten only when Tag changes.
    ''' </summary>
    Dim strTagBackup As String

    Private Sub dlgSelectNewDrive_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            _sing = CommonVB.SingletonDrives.GetInstance

            tmrWatch.Enabled = True
            InitPanelDrive(_sing)

            ' With no drives, nothing is checked and the text box keeps its designer value.
            If _DispDriveInfo.Count > 0 Then
                _DispDriveInfo(0).Checked = True
                Me.txtFolder.Text = _DispDriveInfo(0).GetLogicalDrive
            End If
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.EXCEPTION_ERR, Now, AccessLog.AccessLog.enmMessageLevel.MESSAGE_ERROR _
                , Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name _
                , 0, 0, 0, "", ex.Message, "", "", "")
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnRefer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefer.Click
        Try
            Dim fdlg As New FolderBrowserDialog
            With fdlg
                .RootFolder = Environment.SpecialFolder.MyComputer
                .SelectedPath = Me.txtFolder.Text
                .ShowNewFolderButton = True
                .Description = "バックアップ先フォルダを指定してください"
                If .ShowDialog(Me) = DialogResult.OK Then
                    ' Only folders that pass CheckDriveCanUse reach the text box and the drive
                    ' rows.
                    If CommonVB.CommonFunc.CheckDriveCanUse(.SelectedPath) Then
                        Me.txtFolder.Text = .SelectedPath
                        ' For example, "D:\Backup\Daily" gives the root "D:\", which is compared
                        ' case-insensitively with each row's logical drive. Tag is set only when a
                        ' row matches.
                        Dim strDrv As String = System.IO.Path.GetPathRoot(.SelectedPath)
                        For idx As Integer = 0 To _DispDriveInfo.Count - 1
                            If strDrv.ToLower = _DispDriveInfo(idx).GetLogicalDrive.ToLower Then
                                _DispDriveInfo(idx).Checked = True
                                Me.Tag = .SelectedPath
                                Exit For
                            End If
                        Next
                    End If
                End If
            End With
            fdlg.Dispose()
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.EXCEPTION_ERR, Now, AccessLog.AccessLog.enmMessageLevel.MESSAGE_ERROR _
                , Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name _
                , 0, 0, 0, "", ex.Message, "", "", "")
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' The event is raised before closing, so an exception from a handler is logged and
            ' shown and the dialog stays open.
            RaiseEvent DriveSelected(txtFolder.Text)

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.EXCEPTION_ERR, Now, AccessLog.AccessLog.enmMessageLevel.MESSAGE_ERROR _
                , Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name _
                , 0, 0, 0, "", ex.Message, "", "", "")
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, "FileBackup エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub tmrWatch_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrWatch.Tick
        Try
            Dim sing As CommonVB.SingletonDrives
            Dim shownFields() As String
            Dim currentFields() As String
            Dim idx As Integer

            Try
                Me.SuspendLayout()

                ' An empty backup is first seeded from the current Tag, so the first tick does not
                ' overwrite the text box.
                If strTagBackup = "" Then
                    strTagBackup = Me.Tag.ToString
                End If

                If strTagBackup <> Me.Tag.ToString Then
                    Me.txtFolder.Text = Me.Tag.ToString
                    strTagBackup = Me.Tag.ToString
                End If

                ' Leaving here still runs the outer Finally, so ResumeLayout always pairs with
                ' SuspendLayout.
                If _lstChgDrives Is Nothing Then Exit Sub
                ' Without a snapshot, control falls through to a full rebuild.
                If _lstDrive Is Nothing Then

                ElseIf Not _lstDrive Is Nothing And Not _lstChgDrives Is Nothing Then
                    ' Arrays of different lengths always cause a rebuild. Otherwise the loop stops
                    ' at the first entry whose name or readiness field differs. For example,
                    ' "E:\,0" against "E:\,1" stops early, leaving idx below the length. A full
                    ' pass leaves idx equal to the length, so nothing has changed and the tick
                    ' ends.
                    If _lstDrive.Length = _lstChgDrives.Length Then
                        For idx = 0 To _lstDrive.Length - 1
                            shownFields = Split(_lstDrive(idx), ",")
                            currentFields = Split(_lstChgDrives(idx), ",")

                            If shownFields(0) <> currentFields(0) Then
                                Exit For
                            ElseIf shownFields(0) = currentFields(0) And shownFields(1) <> currentFields(1) Then
                                Exit For
                            End If
                        Next
                        If idx = _lstDrive.Length Then Exit Sub
                    End If
                End If

                sing = CommonVB.SingletonDrives.GetInstance
                ' The singleton is refreshed before the rows are rebuilt from its DriveNames.
                sing.doRefresh()

                InitPanelDrive(sing)

                ' The array is cloned so that later changes to _lstChgDrives do not alter the
                ' snapshot.
                _lstDrive = CType(_lstChgDrives.Clone, String())

            Catch ex As Exception
                _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.EXCEPTION_ERR, Now, AccessLog.AccessLog.enmMessageLevel.MESSAGE_ERROR _
                    , Me.Name, System.Reflection.MethodBase.GetCurrentMethod.Name _
                    , 0, 0, 0, "", ex.Message, "", "", "")
            End Try
        Finally
            Me.ResumeLayout()
        End Try
    End Sub

    ''' <summary>
    ''' Disposes any existing rows, then creates one row per drive name and records each name with
    ''' its readiness in _lstDrive.
    ''' </summary>
    Public Sub InitPanelDrive(ByVal sing As CommonVB.SingletonDrives)

        Try
            Me.PanelDrives.SuspendLayout()

            ' The scroll position is reset so that the Top offsets below are measured from the
            ' panel's unscrolled origin.
            Me.PanelDrives.AutoScrollPosition = New Point(0, 0)

            If Not _DispDriveInfo Is Nothing AndAlso _DispDriveInfo.Count > 0 Then
                Call ResetDispDriveControl()
            End If

            _DispDriveInfo = New List(Of DispDriveInfo.DispDriveInfo)

            Dim idx As Integer = 0
            For Each Drv As String In sing.DriveNames
                Dim objDrv As DriveInfo = New DriveInfo(Drv)

                ReDim Preserve _lstDrive(idx)
                _lstDrive(idx) = Drv & ","
                If objDrv.IsReady Then
                    _lstDrive(idx) &= "1"
                Else
                    _lstDrive(idx) &= "0"
                End If

                Dim tmpDispDriveInfo As New DispDriveInfo.DispDriveInfo
                _DispDriveInfo.Add(tmpDispDriveInfo)
                _DispDriveInfo(idx).Visible = False
                Me.Controls.Add(_DispDriveInfo(idx))
                ' Each row is first added to the form, then reparented into the panel.
                _DispDriveInfo(idx).Parent = Me.PanelDrives
                _DispDriveInfo(idx).Left = 2
                ' Rows are spaced by their height plus 8. A height of 40 gives tops of 0, 48, 96.
                _DispDriveInfo(idx).Top = (8 + _DispDriveInfo(idx).Height) * idx
                ' Tag holds the row index as a string.
                _DispDriveInfo(idx).Tag = idx.ToString
                _DispDriveInfo(idx).SetDriveName = Drv
                _DispDriveInfo(idx).Visible = True
                idx += 1
            Next

            Me.PanelDrives.ResumeLayout()

        Catch ex As Exception
            ' The exception is rethrown with the method name attached, so the Load and Tick
            ' handlers log it as their own.
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub

    Private Sub ResetDispDriveControl()
        Dim idx As Integer
        Try
            ' Each row is detached and disposed before the list is cleared, so no orphaned
            ' controls remain on the form.
            For idx = 0 To Me._DispDriveInfo.Count - 1
                Me.Controls.Remove(_DispDriveInfo(idx))
                _DispDriveInfo(idx).Visible = False
                _DispDriveInfo(idx).Dispose()
            Next

            _DispDriveInfo.Clear()

        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub
End Class

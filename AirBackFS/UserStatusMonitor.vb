' A user control that shows, for one chosen day, the OK and NG counts of each backup target that
' is not in monitoring mode, and opens a log viewer when a row's column 4 cell is clicked. The
' constructor stores the mode, index, backup path and settings, then builds _logSet from those
' settings. SetData reads that day's status file, writes one row per log key that has an entry,
' and records the day in _dtDisp. A click passes that day, the path, and the row's hidden index
' and log key (columns 6 and 7) to a new frmDispLog.
Option Strict On
Imports CommonVB.CommonFunc

Imports ReadWriteSettingFiles.ReadWriteSettingFiles
Public Class UserStatusMonitor

#Region "Constants"
    ''' <summary>
    ''' DataGridViewの最大表示行数
    ''' </summary>
    ''' <remarks></remarks>
    Private Const MAX_ROWS As Integer = 10
#End Region

#Region "Variables"
    Private _eLogMode As enmLogMode
    ''' <summary>
    ''' Day last given to SetData; the log viewer receives it on a click.
    ''' </summary>
    Private _dtDisp As Date
    Private _backupPath As String = ""
    Private _tSettings As List(Of ReadWriteSettingFiles.ReadWriteSettingFiles.typSetting)
    ''' <summary>
    ''' Log keys of the non-monitoring settings, in settings order, or Nothing when there are none;
    ''' each key yields at most one grid row.
    ''' </summary>
    Private _logSet() As String
    ''' <summary>
    ''' Written as text into hidden column 6 of every filled row.
    ''' </summary>
    Private _index As Integer
#End Region

#Region "Functions"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal eLogMode As enmLogMode, ByVal indexMain As Integer, ByVal backupPath As String, ByVal tSetting As List(Of typSetting))
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() の呼び出しの後で初期化を追加します。
        _eLogMode = eLogMode

        ' Column 1 holds the next run time, which only applies outside real-time mode.
        If _eLogMode = enmLogMode.eRealTimeMode Then
            'リアルタイムの場合は次回日時を表示しない
            dgvStatusBackup.Columns(1).Visible = False
        End If

        ' The drive display gets the path root, e.g. "D:\" for "D:\Backup\", taken before the path
        ' is reformatted below.
        DispDriveInfoOne.SetDriveName(True) = System.IO.Path.GetPathRoot(backupPath)
        _backupPath = ChangeWithoutEndOfYen(backupPath)
        _tSettings = tSetting
        _index = indexMain

        'ログキーの取得
        _logSet = GetActiveLogKeys()
    End Sub

    ''' <summary>
    ''' 全てのログキーを取得します
    ''' </summary>
    ''' <returns>ログキー配列</returns>
    ''' <remarks></remarks>
    Private Function GetActiveLogKeys() As String()
        ' Two passes over the settings: the first counts keys so the array can be sized exactly,
        ' the second fills it.
        Try
            Dim maxQtyAct As Integer = 0
            For i = 0 To _tSettings.Count - 1
                If _tSettings(i).DoAct <> enmActMode.eMonitoringMode Then
                    maxQtyAct += 1
                End If
            Next
            ' Nothing rather than an empty array; SetData tests for Nothing and clears the grid.
            If maxQtyAct = 0 Then
                Return Nothing
            Else
                ' VB gives the upper bound, so maxQtyAct - 1 yields maxQtyAct elements; e.g. DoAct
                ' values [backup, monitoring, backup] give a 2-element array holding the keys of
                ' items 0 and 2.
                Dim tmpActSetLog((maxQtyAct - 1)) As String
                ' The counter is reused as the write position.
                maxQtyAct = 0
                For i = 0 To _tSettings.Count - 1
                    If _tSettings(i).DoAct <> enmActMode.eMonitoringMode Then
                        tmpActSetLog(maxQtyAct) = _tSettings(i).keyLog
                        maxQtyAct += 1
                    End If
                Next

                Return tmpActSetLog
            End If

        Catch ex As Exception
            ' The message is prefixed with the method name so the caller can tell where it failed.
            Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' DataGridViewのセルをクリックした時の処理
    ''' </summary>
    ''' <param name="sender">イベント発生したオブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub dgvStatusBackup_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvStatusBackup.CellContentClick
        Try
            Dim strIndex As String = ""
            Dim strLogKey As String = ""
            Dim cntNg As Integer
            Dim cntOk As Integer

            'カラム以外で反応しない
            If e.RowIndex < 0 Then Exit Sub

            ' Only column 4 responds; the counts are then read from the two columns to its left.
            If e.ColumnIndex <> 4 Then
                Exit Sub
            End If

            ' Rows left blank by DispRowHeader have nothing in columns 6 and 7, so clicks on them
            ' exit below.
            strIndex = CStr(dgvStatusBackup.Item(6, e.RowIndex).Value)
            strLogKey = CStr(dgvStatusBackup.Item(7, e.RowIndex).Value)

            If strIndex = Nothing OrElse strIndex = "" _
            Then
                Exit Sub
            End If

            If strLogKey = Nothing OrElse strLogKey = "" _
            Then
                Exit Sub
            End If

            'ログ件数が500件以上だったらメッセージボックスを表示する
            cntOk = CInt(dgvStatusBackup.Item(e.ColumnIndex - 2, e.RowIndex).Value)
            ' cntOk comes from column 2 and cntNg from column 3, as written by SetData; e.g. 320
            ' OK plus 190 NG is 510, which triggers the confirmation.
            cntNg = CInt(dgvStatusBackup.Item(e.ColumnIndex - 1, e.RowIndex).Value)
            'ログ件数が500件以上だったら
            If cntOk + cntNg >= 500 Then
                ' Cancel stops here; OK goes on to open the viewer.
                If MessageBox.Show(Me, "ログ件数が500件を超えているために、" & vbCrLf & "表示に時間が掛かる場合があります。" & vbCrLf & "続行しますか?", "確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
            End If

            ' A new modeless viewer is opened on every click; column 0's label text is passed as
            ' well.
            Dim dispLogForm As New frmDispLog
            dispLogForm.SetCondition(_eLogMode, _dtDisp, _backupPath, strIndex, strLogKey, dgvStatusBackup.Item(0, e.RowIndex).Value.ToString)
            dispLogForm.Show()

        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' DataGridViewの行数を設定し、高さを最大行数にする
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub DispRowHeader()
        Try
            With dgvStatusBackup
                .RowCount = FIX_DIR.Length
                ' The height always fits MAX_ROWS rows plus the header, whatever RowCount is.
                .Height = .ColumnHeadersHeight + .RowTemplate.Height * MAX_ROWS + 3
            End With
        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' 表示データをクリアする
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub ClearData()
        dgvStatusBackup.RowCount = 0
    End Sub
    ''' <summary>
    ''' 表示データをセットする
    ''' </summary>
    ''' <param name="eLogMode">バックアップ(手動終了を含む)/リアルタイムモード</param>
    ''' <param name="dtDisp">選択された日</param>
    ''' <param name="BackUpToFolder">ログキー取得する元フォルダ名</param>
    ''' <remarks></remarks>
    Friend Overloads Sub SetData(ByVal eLogMode As enmLogMode, ByVal dtDisp As Date, ByVal BackUpToFolder As String)
        Try
            _dtDisp = dtDisp
            ' The same yyyyMMdd text is used for the file name and, compared with today, for the
            ' next-time column.
            Dim strDtDisp As String = dtDisp.ToString("yyyyMMdd")
            Dim strDate As String = Now.ToString("yyyyMMdd")
            Dim fName As String = ""
            ' The mode parameter is used here, not _eLogMode; a mode matching neither case leaves
            ' fName empty, which the Exists test treats as missing.
            Select Case eLogMode

                Case enmLogMode.eBackupMode
                    ' Backup mode reads bk_ plus yyyyMMdd plus .status from _LogPath; real-time
                    ' mode uses the rt_ prefix.
                    fName = System.IO.Path.Combine(_LogPath, "bk_" & strDtDisp & ".status")

                Case enmLogMode.eRealTimeMode
                    fName = System.IO.Path.Combine(_LogPath, "rt_" & strDtDisp & ".status")

            End Select

            If Not System.IO.File.Exists(fName) Then
                dgvStatusBackup.RowCount = 0
                Exit Sub
            End If

            If _logSet Is Nothing Then
                dgvStatusBackup.RowCount = 0
                Exit Sub
            End If

            Dim strTmp As String = ""
            Dim datToRowCounter As Integer = 0
            Dim datBackupTo As String = ""
            Dim fields() As String

            With dgvStatusBackup
                ' Rows are allocated for every key, then cut to the filled count; e.g. with 3 keys
                ' and a blank second entry, rows 0 and 1 are filled and RowCount ends at 2.
                .RowCount = _logSet.Length

                For i As Integer = 0 To _logSet.Length - 1
                    ' The section is BackUpToFolder and the key is the log key; a missing entry
                    ' returns "" and is skipped.
                    strTmp = ReadStringFromIni(fName, BackUpToFolder, _logSet(i), "")
                    If strTmp.Trim = "" Then
                        Continue For
                    End If
                    ' fields(0) is the OK count, fields(1) the NG count and optional fields(2) the
                    ' next time; a value with fewer than two fields raises an exception, which the
                    ' Catch rewraps.
                    fields = strTmp.Split(",".ToCharArray)

                    ' The first letter of the key picks the label: S for shared folder, L for
                    ' local disk with the target in angle brackets, anything else blank.
                    Select Case _logSet(i).Substring(0, 1)
                        Case "S"
                            .Item(0, datToRowCounter).Value = "共有フォルダ" & GetBackupPath(_logSet(i))
                        Case "L"
                            .Item(0, datToRowCounter).Value = "ローカルディスク<" & GetBackupPath(_logSet(i)) & ">"
                        Case Else
                            .Item(0, datToRowCounter).Value = ""
                    End Select

                    .Item(2, datToRowCounter).Value = fields(0)
                    .Item(3, datToRowCounter).Value = fields(1)
                    .Item(6, datToRowCounter).Value = _index.ToString
                    .Item(7, datToRowCounter).Value = _logSet(i)

                    If fields.Length > 2 Then
                        ' The next time is shown only when the displayed day is today and the
                        ' field is non-blank; otherwise "-----".
                        If strDtDisp = strDate AndAlso fields(2).Trim <> "" Then
                            .Item(1, datToRowCounter).Value = fields(2)
                        Else
                            .Item(1, datToRowCounter).Value = "-----"
                        End If
                    Else
                        .Item(1, datToRowCounter).Value = "-----"
                    End If
                    datToRowCounter += 1
                Next

                .RowCount = datToRowCounter
                .Height = .ColumnHeadersHeight + .RowTemplate.Height * MAX_ROWS + 3
                ' Clearing the current cell leaves no row selected after a refresh.
                .CurrentCell = Nothing
            End With
        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' バックアップ先を取得する
    ''' </summary>
    ''' <param name="key">ログキー</param>
    ''' <returns>バックアップ先</returns>
    ''' <remarks></remarks>
    Private Function GetBackupPath(ByVal key As String) As String

        Try
            ' The first setting whose keyLog matches wins; no match or any exception returns "".
            For i = 0 To _tSettings.Count - 1
                If _tSettings(i).keyLog = key Then
                    Return _tSettings(i).BackupObject
                End If
            Next

            'なかったらブランク
            Return ""

        Catch ex As Exception
            Return ""
        End Try

    End Function
#End Region

End Class

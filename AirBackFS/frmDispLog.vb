' Shows one day's backup or restore log records in a list view. A BackgroundWorker reads the
' records in batches, and rows are added on the UI thread. The caller must set the mode, date,
' folder and index keys through SetCondition before the form loads, because the load handler
' builds the caption and columns from them. A timer tick after loading starts the first read, and
' the refresh button and the overview/detail check box restart it when no read is running. Each
' record reaches SetRowData through the shared field _tLogBuffVar and an Invoke call, and closing
' the form cancels the worker and waits for it.
Imports AccessLog.AccessLog
Imports CommonVB

Public Class frmDispLog

    ''' <summary>
    ''' 1度に読み込む行数
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ONE_READ As Integer = 500

    ''' <summary>
    ''' ログモード
    ''' </summary>
    ''' <remarks></remarks>
    Private _eMode As CommonFunc.enmLogMode

    ''' <summary>
    ''' 対象日付
    ''' </summary>
    ''' <remarks></remarks>
    Private _dtDisp As Date

    ''' <summary>
    ''' メッセージに追加するヘッダー文字列
    ''' </summary>
    ''' <remarks></remarks>
    Private _PlusHeader As String

    ''' <summary>
    ''' ログデータ
    ''' </summary>
    ''' <remarks></remarks>
    Private _tLogBuffVar As typLogRecordVar

    ''' <summary>
    ''' 詳細表示
    ''' </summary>
    ''' <remarks></remarks>
    Private _isDetail As Boolean = False

    ''' <summary>
    ''' バックアップ先フォルダ
    ''' </summary>
    ''' <remarks></remarks>
    Private _BackupPath As String = ""

    ''' <summary>
    ''' タイトル
    ''' </summary>
    ''' <remarks></remarks>
    Private _Title As String = ""

    ''' <summary>
    ''' _tLogBuffVar.MaindataIndexを格納
    ''' </summary>
    ''' <remarks></remarks>
    Private _mainIndex As String = ""

    ''' <summary>
    ''' _tLogBuffVar.DetailDataIndexを格納
    ''' </summary>
    ''' <remarks></remarks>
    Private _logKey As String = ""


    ''' <summary>
    ''' リストビューの並び順の情報
    ''' </summary>
    ''' <remarks></remarks>
    Private _ListViewSortOrder As System.Windows.Forms.SortOrder = System.Windows.Forms.SortOrder.None

    ''' <summary>
    ''' 情報の設定
    ''' </summary>
    ''' <param name="eMode"></param>
    ''' <param name="dtDisp"></param>
    ''' <param name="BackupPath"></param>
    ''' <remarks></remarks>
    Friend Sub SetCondition(ByVal eMode As CommonFunc.enmLogMode, _
                            ByVal dtDisp As Date, ByVal BackupPath As String, _
                            ByVal mainIndex As String, ByVal logKey As String, _
                            Optional ByVal PlusHeader As String = "")
        ' These values are only stored here and are read later by Load and the worker, so this
        ' must be called before the form is shown for the caption, the columns and the log query
        ' to use them.
        Me._eMode = eMode
        Me._dtDisp = dtDisp
        Me._BackupPath = BackupPath
        Me._mainIndex = mainIndex
        Me._logKey = logKey
        Me._PlusHeader = PlusHeader
    End Sub

#Region " フォームのロードとクローズ "

    ''' <summary>
    ''' ロード処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>2011/08/15 更新</remarks>
    Private Sub frmDispLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' _Title keeps the caption with the header already appended, so the overview and
            ' detail suffixes set later replace each other instead of piling up.
            Me.Text = Me.Text & " [" & Me._PlusHeader & "]"

            'タイトル保持
            Me._Title = Me.Text

            Me.Text = Me._Title & " 概要"

            'カラムを変える
            Call Me.ChangeColumns()

            'キャンセルが行えるように設定する
            Me.bgwReadFile.WorkerSupportsCancellation = True
            ' The first read starts from the timer tick rather than from here, so it begins only
            ' after Load has returned and the message loop is running.
            Me.tmrKick.Enabled = True

        Catch ex As Exception
            MessageBox.Show(Me, _
                            System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, _
                            "FileBackup エラー", _
                            MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' クローズ処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>2011/08/15 新規作成</remarks>
    Private Sub frmDispLog_FormClosing(ByVal sender As Object, _
                                       ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        Try
            ' CancelAsync only sets CancellationPending, and the worker checks it at the top of
            ' its next batch, so the form has to wait until IsBusy turns false.
            If Me.bgwReadFile.IsBusy = True Then
                Me.bgwReadFile.CancelAsync()

                While True

                    ' DoEvents keeps the message loop running while waiting, because the worker
                    ' calls Invoke on the list view and the check box, and those calls need the UI
                    ' thread to process them. Sleeping without pumping messages would leave the
                    ' worker blocked, so IsBusy would never become false.
                    System.Windows.Forms.Application.DoEvents()
                    System.Threading.Thread.Sleep(100)
                    If Me.bgwReadFile.IsBusy = False Then
                        Exit While
                    End If
                End While
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmDispLog_FormClosed(ByVal sender As Object, _
                                      ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
    End Sub
#End Region

#Region " タイマーイベント "

    ''' <summary>
    ''' The timer is stopped first so that the read starts only once, since RunWorkerAsync throws if
    ''' it is called while the worker is already busy.
    ''' </summary>
    Private Sub tmrKick_Tick(ByVal sender As System.Object, _
                             ByVal e As System.EventArgs) Handles tmrKick.Tick

        'Timerイベントを停止する
        Me.tmrKick.Enabled = False

        'クリア
        ListViewLog.Items.Clear()

        'ログを読み込む
        Me.bgwReadFile.RunWorkerAsync()

    End Sub

    ''' <summary>
    ''' ボタンイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' The IsBusy check keeps RunWorkerAsync from being called during a read, where it would
        ' throw, so a click during a read is ignored.
        If Me.bgwReadFile.IsBusy = False Then
            'クリア
            ListViewLog.Items.Clear()

            'ログを読み込む
            Me.bgwReadFile.RunWorkerAsync()
        End If
    End Sub

    Private Sub chkBoxDetail_CheckedChanged(ByVal sender As System.Object, _
                                            ByVal e As System.EventArgs) Handles chkBoxDetail.CheckedChanged
        ' The flag must be set before ChangeColumns and the reload, because both the column layout
        ' and the worker's row filter read it.
        _isDetail = Me.chkBoxDetail.Checked
        Select Case Me.chkBoxDetail.Checked
            Case False
                Me.chkBoxDetail.Text = "詳細モードへ切替"
                Me.Text = Me._Title & " 概要"
            Case True
                Me.chkBoxDetail.Text = "概要モードへ切替"
                Me.Text = Me._Title & " 詳細"
        End Select
        'カラムを変える
        Call Me.ChangeColumns()

        ' The check box is disabled while the worker runs, so the worker is normally idle here;
        ' the check still keeps RunWorkerAsync from being called twice.
        If Me.bgwReadFile.IsBusy = False Then
            'クリア
            ListViewLog.Items.Clear()
            'ログを読み込む
            Me.bgwReadFile.RunWorkerAsync()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#End Region

#Region " リストビューイベント "

    ''' <summary>
    ''' リストビューのカラムを選択する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ListViewLog_ColumnClick(ByVal sender As Object, _
                                        ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListViewLog.ColumnClick
        Try

            ' One sort direction is shared by all columns. The first click on any column sorts
            ' descending, and each later click flips the direction even when a different column is
            ' clicked. For example, clicking 日時 gives Descending, and then clicking a name column
            ' gives Ascending.
            Select Case _ListViewSortOrder
                Case Windows.Forms.SortOrder.Ascending
                    _ListViewSortOrder = System.Windows.Forms.SortOrder.Descending
                Case Windows.Forms.SortOrder.Descending
                    _ListViewSortOrder = System.Windows.Forms.SortOrder.Ascending
                Case Windows.Forms.SortOrder.None
                    _ListViewSortOrder = System.Windows.Forms.SortOrder.Descending
            End Select

            ' Column 1 is the 日時 column added by ChangeColumns, so it is compared as a date
            ' string, and every other column is compared as plain text.
            Dim sortItemKind As ListViewItemComparer.enmSortItem
            Select Case e.Column
                Case 1
                    sortItemKind = ListViewItemComparer.enmSortItem.dtString
                Case Else
                    sortItemKind = ListViewItemComparer.enmSortItem.sString
            End Select

            'itemクラスの比較クラスのインスタンスを作成する
            Me.ListViewLog.ListViewItemSorter = New ListViewItemComparer(e.Column, _ListViewSortOrder, sortItemKind)

            ' Assigning the comparer sorts the existing items once. Clearing it afterwards means
            ' that rows added by later reads stay in insertion order instead of being sorted as
            ' they arrive.
            Me.ListViewLog.ListViewItemSorter = Nothing

        Catch ex As Exception
            MessageBox.Show(Me, _
                            System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message, _
                            "FileBackup エラー", _
                            MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

#End Region

#Region " ログ読み込み "
    ''' <summary>
    ''' Enableにする
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub EnabledChkBox()
        ' These helpers exist so that the worker can run them on the UI thread through Invoke.
        ' Disabling the check box during a read keeps the mode from changing partway through.
        Me.chkBoxDetail.Enabled = True
    End Sub
    ''' <summary>
    ''' disableにする
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DisabledChkBox()
        Me.chkBoxDetail.Enabled = False
    End Sub
    ''' <summary>
    ''' ログを読み込むワーカー
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub bgwReadFile_DoWork(ByVal sender As Object, _
                                   ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwReadFile.DoWork
        Try
            'チェックボックスをDisabledにする
            Me.chkBoxDetail.Invoke(New MethodInvoker(AddressOf DisabledChkBox))

            '一覧取得
            Dim lStartIndex As Long = 0
            Dim lNextIndex As Long = 0
            Dim eLogKind As enmLogKind
            ' Each pass asks for up to ONE_READ records starting at lStartIndex. The call returns
            ' the position to continue from in lNextIndex, and a negative value ends the loop
            ' after that batch is shown.
            While True
                ' Cancellation is checked only between batches, so a batch that has already been
                ' requested is read and displayed before the worker stops.
                If Me.bgwReadFile.CancellationPending = True Then
                    e.Cancel = True
                    Return
                End If

                Dim tLogBuffVar() As AccessLog.AccessLog.typLogRecordVar = Nothing

                ' The mode decides whether the backup output log or the restore output log is
                ' read.
                Select Case Me._eMode
                    Case CommonFunc.enmLogMode.logBackupKind
                        eLogKind = enmLogKind.OutBackupLogID '出力時のみ
                    Case CommonFunc.enmLogMode.logRestoreKind
                        eLogKind = enmLogKind.OutRestoreLogID '出力時のみ
                End Select
                ' The date is passed as an eight-digit year-month-day string, together with the
                ' main index and log key from SetCondition. A False return stops reading and keeps
                ' the rows already added.
                If Not _AccessLog.ReadLogVarReverse(eLogKind, Me._dtDisp.ToString("yyyyMMdd"), ONE_READ, _
                                            lStartIndex, lNextIndex, tLogBuffVar, _
                                            Me._mainIndex, Me._logKey) Then
                    Exit While
                End If

                ' An empty batch or a Nothing batch adds no rows, but the loop still advances by
                ' lNextIndex.
                If tLogBuffVar IsNot Nothing AndAlso _
                    tLogBuffVar.Length > 0 Then
                    Call Me.DispLog(Me._isDetail, tLogBuffVar, Me._BackupPath)
                End If

                If lNextIndex < 0 Then
                    Exit While
                Else
                    lStartIndex = lNextIndex
                End If
            End While

            'チェックボックスをEnableにする
            Me.chkBoxDetail.Invoke(New MethodInvoker(AddressOf EnabledChkBox))

        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' リストビュー配列に読み込む
    ''' </summary>
    ''' <param name="isDetail"></param>
    ''' <param name="tLogBuffVar"></param>
    ''' <param name="BackupPath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function DispLog(ByVal isDetail As Boolean, _
                             ByVal tLogBuffVar() As AccessLog.AccessLog.typLogRecordVar, _
                             ByVal BackupPath As String) As Boolean

        Dim i As Integer
        Try
            '[E_T_0 = 0, E_T_WARNING = 1, E_T_ERROR = 2, _E_T_Exception = 3]
            Me.ListViewLog.Invoke(New MethodInvoker(AddressOf SuspendListView))

            ' Records that have no event date or a blank backup folder are skipped in both modes.
            For i = 0 To tLogBuffVar.Length - 1
                If tLogBuffVar(i).DateEvent Is Nothing Then
                    Continue For
                End If
                If tLogBuffVar(i).BackupToFolder.Trim = "" Then
                    Continue For
                End If

                ' In overview mode the filter depends on the mode. Backup shows only records whose
                ' ErrorCode is not 0, and restore shows only records whose ErrorCode is 0. Detail
                ' mode shows every record that passed the checks above.
                Select Case Me._eMode
                    Case CommonFunc.enmLogMode.logBackupKind

                        If isDetail = False Then
                            If CInt(tLogBuffVar(i).ErrorCode) = 0 Then
                                Continue For
                            End If
                        End If

                    Case CommonFunc.enmLogMode.logRestoreKind

                        If isDetail = False Then
                            If CInt(tLogBuffVar(i).ErrorCode) <> 0 Then
                                Continue For
                            End If
                        End If
                End Select

                ' The record is handed over through this field because MethodInvoker takes no
                ' arguments. Invoke blocks until SetRowData finishes, so the next iteration cannot
                ' overwrite the field while the row is being built.
                Me._tLogBuffVar = tLogBuffVar(i)
                'ListViewに追加
                Me.ListViewLog.Invoke(New MethodInvoker(AddressOf SetRowData))
            Next

            ' This pairs with the SuspendListView call made before the loop.
            Me.ListViewLog.Invoke(New MethodInvoker(AddressOf ResumeListView))

            Return True

        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' リストビューイベント停止
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SuspendListView()
        ListViewLog.SuspendLayout()
    End Sub
    ''' <summary>
    ''' リストビューイベント再開
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ResumeListView()
        ListViewLog.ResumeLayout()

    End Sub

    ''' <summary>
    ''' リストビューCountを取得して、データを登録する
    ''' </summary>
    ''' <remarks>2009/05/28 更新</remarks>
    Private Sub SetRowData()
        Dim rowIndex As Integer
        Try
            '[E_T_0 = 0, E_T_WARNING = 1, E_T_ERROR = 2, _E_T_Exception = 3]
            With ListViewLog
                ' The count taken before Add equals the index of the new item, so the following
                ' lines address the row that was just added.
                rowIndex = .Items.Count
                .Items.Add(ChgMsgLevelToString(Me._tLogBuffVar.MessageLevel, Me._tLogBuffVar.ErrorCode))
                ' The icon index is the message level, so the list view's image list needs an
                ' image at each level value that occurs.
                .Items.Item(rowIndex).ImageIndex = CInt(Me._tLogBuffVar.MessageLevel)
                .Items.Item(rowIndex).SubItems.Add(Me._tLogBuffVar.DateEvent)
                ' The two file-name subitems fill the columns after 日時. In backup mode they are
                ' the backup file name and then the source; in restore mode they are the source
                ' and then the destination, which match リストア元 and リストア先 in the restore detail
                ' layout.
                Select Case Me._eMode
                    Case CommonFunc.enmLogMode.logBackupKind
                        .Items.Item(rowIndex).SubItems.Add(Me._tLogBuffVar.BackupFileName)
                        .Items.Item(rowIndex).SubItems.Add(Me._tLogBuffVar.SrcFileName)
                    Case CommonFunc.enmLogMode.logRestoreKind
                        .Items.Item(rowIndex).SubItems.Add(Me._tLogBuffVar.SrcFileName)
                        .Items.Item(rowIndex).SubItems.Add(Me._tLogBuffVar.DstFileName)
                End Select
                ' A message text is added only in detail mode and only for a nonzero
                ' RunTimeErrCode, and it fills the 詳細 column in the restore detail layout. Other
                ' rows leave that cell empty.
                If _isDetail AndAlso _
                    CInt(Me._tLogBuffVar.RunTimeErrCode) <> 0 Then
                    .Items.Item(rowIndex).SubItems.Add(_AccessLog.GetCodeToMsgFromOS(Me._tLogBuffVar.RunTimeErrCode))
                End If
                ' The Tag records the position the row had when it was added, so it stays tied to
                ' the read order after the user sorts by a column.
                .Items.Item(rowIndex).Tag = rowIndex.ToString

            End With

        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub

#End Region

#Region " 概要・詳細によるカラムの変形 "
    ''' <summary>
    ''' リストビューのカラムを変える
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChangeColumns()
        Try

            '一旦クリア
            Do While True
                ' Columns are removed from the end until none remain, so ChangeColumns can be
                ' called repeatedly without producing duplicate columns.
                If Me.ListViewLog.Columns.Count = 0 Then
                    Exit Do
                End If
                Me.ListViewLog.Columns.RemoveAt((Me.ListViewLog.Columns.Count - 1))
            Loop

            'ここからColums追加
            Me.ListViewLog.Columns.Add("種類", 70, HorizontalAlignment.Left)
            Me.ListViewLog.Columns.Add("日時", 160, HorizontalAlignment.Left)


            ' Every layout starts with 種類 and 日時. Backup mode uses the same two extra columns in
            ' both views. Restore overview has a single wide 内容 column, while restore detail
            ' splits it into source, destination and 詳細.
            Select Case Me._isDetail
                Case False
                    Select Case Me._eMode
                        Case CommonFunc.enmLogMode.logBackupKind
                            Me.ListViewLog.Columns.Add("内容", 225, HorizontalAlignment.Left)
                            Me.ListViewLog.Columns.Add("対象ファイル", 225, HorizontalAlignment.Left)
                        Case CommonFunc.enmLogMode.logRestoreKind
                            Me.ListViewLog.Columns.Add("内容", 450, HorizontalAlignment.Left)
                    End Select
                Case True
                    Select Case Me._eMode
                        Case CommonFunc.enmLogMode.logBackupKind
                            Me.ListViewLog.Columns.Add("内容", 225, HorizontalAlignment.Left)
                            Me.ListViewLog.Columns.Add("対象ファイル", 225, HorizontalAlignment.Left)
                        Case CommonFunc.enmLogMode.logRestoreKind
                            Me.ListViewLog.Columns.Add("リストア元", 216, HorizontalAlignment.Left)
                            Me.ListViewLog.Columns.Add("リストア先", 216, HorizontalAlignment.Left)
                            Me.ListViewLog.Columns.Add("詳細", 80, HorizontalAlignment.Left)
                    End Select
            End Select

        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub
#End Region
End Class

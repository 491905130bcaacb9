' Shows a small corner dialog that follows backup activity by reading named shared memory maps.
' Setup opens a parent map to learn the task count, then opens one child map per task and keeps
' only the maps that open, packed in order. Three timers share the child array and the current
' index: one copies each child's latest log entry out of memory, one shows the current child's
' source file name or skips an idle child, and one rotates the index round robin. The reset and
' closing paths both close every map before the array is dropped.
Option Strict On
Option Explicit On 

Imports CommonVB
Imports AirBackSupport.subModule

Public Class dlgMonitor

    '親共有メモリのマップ名
    Private Const MONITORMAP_NAME_PARENT As String = "ABHeadMonitor"
    'ファイルマップ名
    Private Const MONITORMAP_NAME_BASE As String = "ABMonitor"
    Private Const MONITORMAP_NAME_EXT As String = ".memory"
    Private Const MAX_CHILD As Integer = 500

    '共有メモリアクセスクラス(親用)
    Private _smParent As clsSharedMemoryForMonitor = Nothing
    'ファイルマップハンドル
    Private _hFileMap As IntPtr = IntPtr.Zero
    'ファイルマップビューポインタ
    Private _lpFileMap As IntPtr = IntPtr.Zero
    'タスク情報格納データ（親）
    Private _tABTaskMemmapInfo As New clsSharedMemoryForMonitor.typABTaskMemmapInfo

    ''' <summary>
    ''' Holds one slot per child map that opened, so its length can be smaller than the task count
    ''' in the parent map; Nothing until setup runs and after a reset or close.
    ''' </summary>
    Private _tChildMemory() As typChildMemory
    ''' <summary>
    ''' Starts as the parent's task count and, once at least one child opens, becomes the number of
    ''' open child slots; the read timer and the closing loop use it as their upper bound.
    ''' </summary>
    Private _numMax As Integer
    ''' <summary>
    ''' Index of the child whose activity is shown now; the display timer and the rotation timer
    ''' both advance it and wrap it to zero.
    ''' </summary>
    Private _idxUseLog As Integer
    'ログ情報格納データ構造体（子）
    '*************************************************************************************
    Private Structure typChildMemory
        Dim sm As clsSharedMemoryForMonitor
        Dim seqNo As String
        Dim hFileMap As IntPtr
        Dim lpFileMap As IntPtr
        Dim message As String
        Dim srcFile As String
        Dim dstFile As String
        Dim count As Integer
        Dim realtime As Boolean
        ''' <summary>
        ''' Gives the slot its own access object and blank text; the realtime flag is left
        ''' unchanged.
        ''' </summary>
        Public Sub Initialize()
            sm = New clsSharedMemoryForMonitor
            seqNo = ""
            hFileMap = IntPtr.Zero
            lpFileMap = IntPtr.Zero
            message = ""
            srcFile = ""
            dstFile = ""
            count = 0
        End Sub
    End Structure

    Private _frmOwner As frmStartup

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    Public Sub New(ByVal frmOwner As frmStartup)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        _frmOwner = frmOwner

    End Sub

    ''' <summary>
    ''' Stops the timers, closes every child map and then the parent map, and reruns setup. The
    ''' timers are not restarted here; the Activated handler turns them back on when the form is
    ''' next activated.
    ''' </summary>
    Public Function ResetDlgMonitor() As Boolean
        Try
            picAct.Visible = False
            If tmrGetSharedMemory.Enabled = True Then
                tmrGetSharedMemory.Enabled = False
            End If
            If tmrDispLog.Enabled = True Then
                tmrDispLog.Enabled = False
            End If
            If tmrChangeLog.Enabled = True Then
                tmrChangeLog.Enabled = False
            End If
            Dim strErrMsg As String = ""
            If (_tChildMemory Is Nothing) = False Then
                For i As Integer = 0 To _tChildMemory.Length - 1
                    If (_tChildMemory(i).sm Is Nothing) = False Then
                        _tChildMemory(i).sm.CloseFileMap(_tChildMemory(i).hFileMap, _tChildMemory(i).lpFileMap, strErrMsg)
                    End If
                Next
            End If
            If (_smParent Is Nothing) = False Then
                _smParent.CloseFileMap(_hFileMap, _lpFileMap, "")
            End If
            _tChildMemory = Nothing
            _numMax = 0
            _idxUseLog = 0

            Return InitInfoSharedMemory()

        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub dlgMonitor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strProductName As String = ""
        ' In LBFileBackup mode the short product name comes from the resource manager; otherwise
        ' the fixed constant is used. lblFix's text is a format template, and the name fills its
        ' placeholder.
        If _eModeProg = enmModeProg.LBFileBackup Then
            strProductName = CStr(_rm.GetObject("nameProductShort"))
        Else
            strProductName = PRODUCT_NAME
        End If
        lblFix.Text = String.Format(lblFix.Text, strProductName)
        lblMsg1.Text = ""
        picAct.Visible = False
        ' Puts the form against the right edge of the primary screen and the bottom of the working
        ' area.
        Me.Left = Screen.PrimaryScreen.Bounds.Width - Me.Width
        Me.Top = SystemInformation.WorkingArea.Height - Me.Height

        ' The timers start only when setup reports success, which includes the case where no child
        ' map opened.
        If InitInfoSharedMemory() = True Then
            tmrGetSharedMemory.Enabled = True
            tmrDispLog.Enabled = True
            tmrChangeLog.Enabled = True
        End If

    End Sub

    Private Sub dlgMonitor_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If (_tChildMemory Is Nothing) = False Then
            If _idxUseLog < _tChildMemory.Length Then
                If tmrGetSharedMemory.Enabled = False Then
                    tmrGetSharedMemory.Enabled = True
                End If
                If tmrDispLog.Enabled = False Then
                    tmrDispLog.Enabled = True
                End If
                If tmrChangeLog.Enabled = False Then
                    tmrChangeLog.Enabled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns False when the parent map cannot be opened or read or has no task count. If an
    ''' exception is caught, only the label is set, so the Boolean function returns its default of
    ''' False.
    ''' </summary>
    Private Function InitInfoSharedMemory() As Boolean

        Try
            Dim strErrMsg As String = ""

            'バックアップ情報用の共有メモリにアクセス (DLLでは不可)
            _smParent = New clsSharedMemoryForMonitor

            If _smParent Is Nothing Then
                lblMsg1.Text = "親共有メモリクラス生成に失敗"
                Return False
            End If
            If _smParent.MakeFileMap(MONITORMAP_NAME_PARENT & MONITORMAP_NAME_EXT, _hFileMap, _lpFileMap, strErrMsg) = False Then
                lblMsg1.Text = "共有メモリの取得に失敗"
                Return False
            End If

            If _smParent.GetFileMapDataParent(_tABTaskMemmapInfo, _lpFileMap, strErrMsg) <= 0 Then
                lblMsg1.Text = "共有メモリの読み込みに失敗"
                Return False
            End If

            _numMax = _tABTaskMemmapInfo.maxTaskNumber
            If _numMax <= 0 Then
                lblMsg1.Text = "共有メモリにタスク総数無"
                Return False
            End If

            Dim smChild As clsSharedMemoryForMonitor = Nothing
            Dim hFileMap As IntPtr = IntPtr.Zero
            Dim lpFileMap As IntPtr = IntPtr.Zero
            Dim lngRtn As Integer = 0
            ' Each of the task-count slots is first given a fresh access object. Opened maps are
            ' packed from slot 0 by lngRtn, not by i.
            ReDim _tChildMemory(_numMax - 1)
            For i As Integer = 0 To _tChildMemory.Length - 1
                _tChildMemory(i).Initialize()

                'バックアップログ情報用の共有メモリにアクセス (DLLでは不可)
                smChild = New clsSharedMemoryForMonitor
                If smChild Is Nothing Then
                    lblMsg1.Text = "子共有メモリクラス生成に失敗"
                    Return False
                End If
                ' For i = 0 the map name is "ABMonitor1.memory" and the slot's seqNo is "00001".
                ' If maps 1 and 3 open but map 2 does not, slots 0 and 1 get "00001" and "00003".
                If smChild.MakeFileMap(MONITORMAP_NAME_BASE & (i + 1).ToString("0") & MONITORMAP_NAME_EXT, hFileMap, lpFileMap, strErrMsg) = False Then
                    ' A map that cannot be opened fills no slot and does not count toward
                    ' lngRtn.
                    Continue For
                End If

                _tChildMemory(lngRtn).sm = smChild
                _tChildMemory(lngRtn).hFileMap = hFileMap
                _tChildMemory(lngRtn).lpFileMap = lpFileMap
                _tChildMemory(lngRtn).seqNo = (i + 1).ToString("00000")
                lngRtn += 1
            Next

            ' With no child open, the array keeps all its blank slots and _numMax stays at the
            ' task count. The read timer then stops at slot 0 because its seqNo is empty.
            If lngRtn = 0 Then
                lblMsg1.Text = "子共有メモリが一件も存在しない。"
                Return True
            End If

            ' Drops the unused slots at the end so that the array length and _numMax both equal
            ' the number of open maps.
            ReDim Preserve _tChildMemory(lngRtn - 1)
            _numMax = lngRtn
            Return True

        Catch ex As Exception
            lblMsg1.Text = "エラー：" & ex.Message
        End Try
    End Function

    Private Sub dlgMonitor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Any exception here is swallowed so the form still closes.
        Try
            Dim strErrMsg As String = ""
            For i As Integer = 0 To _numMax - 1
                If (_tChildMemory(i).sm Is Nothing) = False Then
                    _tChildMemory(i).sm.CloseFileMap(_tChildMemory(i).hFileMap, _tChildMemory(i).lpFileMap, strErrMsg)
                End If
            Next
            _smParent.CloseFileMap(_hFileMap, _lpFileMap, "")
            _tChildMemory = Nothing

        Catch ex As Exception
        End Try
    End Sub

    Private Sub panelClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panelClose.Click
        tmrGetSharedMemory.Enabled = False
        tmrDispLog.Enabled = False
        tmrChangeLog.Enabled = False
        Me.Close()
    End Sub

    Private Sub tmrChangeLog_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrChangeLog.Tick
        Try
            If (_tChildMemory Is Nothing) = True Then
                Exit Sub
            End If
            lblMsg1.Text = ""

            ' Round robin over the slots; with three slots the index goes 0, 1, 2, 0.
            _idxUseLog += 1
            If (_idxUseLog < _tChildMemory.Length) = False Then
                _idxUseLog = 0
            End If

        Catch ex As Exception
            lblMsg1.Text = "エラー：" & ex.Message
        End Try
    End Sub

    Private Sub tmrDispLog_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrDispLog.Tick
        Try
            If (_tChildMemory Is Nothing) = False Then

                If _idxUseLog < _tChildMemory.Length Then
                    ' An empty or missing tag on the owner's tray icon is read as no backup
                    ' running, and the form shows the waiting text.
                    If (_frmOwner.NotifyIconAirBack.Tag Is Nothing) = True OrElse _frmOwner.NotifyIconAirBack.Tag.ToString = "" Then
                        lblMsg1.Text = "待機中"
                        picAct.Visible = False
                    Else
                        ' A slot with neither a source nor a destination path has nothing new to
                        ' show, so the index moves on at once.
                        If _tChildMemory(_idxUseLog).srcFile = "" And _tChildMemory(_idxUseLog).dstFile = "" Then
                            '以降新しいログが無い
                            '子共有メモリエリア一件分終了
                            lblMsg1.Text = ""
                            picAct.Visible = False
                            ' Turning the rotation timer off and back on restarts its interval, so
                            ' the slot just reached is shown for a full period before the next
                            ' rotation.
                            tmrChangeLog.Enabled = False
                            _idxUseLog += 1
                            If (_idxUseLog < _tChildMemory.Length) = False Then
                                _idxUseLog = 0
                            End If
                            tmrChangeLog.Enabled = True
                        Else
                            lblMsg1.Text = System.IO.Path.GetFileName(_tChildMemory(_idxUseLog).srcFile)

                            picAct.Visible = True
                        End If
                    End If
                End If
            End If


        Catch ex As Exception
            lblMsg1.Text = "エラー：" & ex.Message
        End Try
    End Sub

    Private Sub tmrGetSharedMemory_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrGetSharedMemory.Tick
        Try
            If (_tChildMemory Is Nothing) = True Then
                Exit Sub
            End If
            Dim strErrMsg As String = ""
            Dim tInfo As New clsSharedMemoryForMonitor.typMonitorLogInfo
            ' Walks the slots in order and stops at the first one without a sequence number. A
            ' failed read or a negative idx leaves that slot's previous values as they were.
            For i As Integer = 0 To _numMax - 1
                tInfo.Initialize()
                If _tChildMemory(i).seqNo = "" Then
                    Exit For
                End If
                If _tChildMemory(i).sm.GetFileMapDataChild(tInfo, _tChildMemory(i).lpFileMap, strErrMsg) <= 0 Then
                    Continue For
                End If
                If tInfo.idx < 0 Then
                    Continue For
                End If
                ' Only the first message entry and the first log count are copied into the slot.
                _tChildMemory(i).message = tInfo.Message(0).message
                _tChildMemory(i).srcFile = tInfo.Message(0).sourceFile
                _tChildMemory(i).dstFile = tInfo.Message(0).destFile
                _tChildMemory(i).realtime = tInfo.Message(0).isRealtime
                _tChildMemory(i).count = tInfo.logCount(0).totalCnt

            Next

        Catch ex As Exception
            lblMsg1.Text = "エラー：" & ex.Message
            Exit Sub
        End Try
    End Sub

End Class

' Checks whether a batch's target folders can be read and written, using a native permission call
' under either the current identity or the supplied domain, account and password. On load the
' caller's paths become permission records that request both bits, each paired with a
' folder-existence flag. Those are copied into the working arrays and checked while the form sits
' off-screen. If the check passes, a timer closes the dialog with OK; otherwise the form is
' centred over the caller, the grid is filled, and the user can rerun the check, with the last
' outcome choosing OK or Cancel on close. Paths with a "<share>" prefix are resolved to the local
' share's folder through WMI.
Imports System.Management
Imports CommonVB

Public Class dlgCheckReadWriteForBat

    ''' <summary>
    ''' Read/Write チェック
    ''' </summary>
    Private Declare Unicode Function RX77CheckPermissions _
        Lib "AirBackCommons.dll" _
        (ByVal username As String, _
         ByVal password As String, _
         ByVal domain As String, _
         <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Out()> ByVal perms As RX77Permission(), _
         ByVal len As Integer) As Boolean
    ''' <summary>
    ''' Side an entry belongs to; only DST is assigned in this dialog.
    ''' </summary>
    Private Enum eSrcDst
        SRC = 0
        DST
    End Enum

    ''' <summary>
    ''' Per-path existence flag, kept parallel by index to the permission arrays.
    ''' </summary>
    Private Structure typChkDirInfo
        Dim SrcOrDst As eSrcDst
        Dim isExists As Boolean

        ''' <summary>
        ''' Sets the side and clears the existence flag.
        ''' </summary>
        Public Sub init(ByVal value As eSrcDst)
            SrcOrDst = value
            isExists = False
        End Sub
    End Structure

    ''' <summary>
    ''' Marshalled with sequential layout and Pack 1, with dir passed as a pointer to a wide string.
    ''' The array is declared In/Out so the native call can write result back. DispData reads bit 1
    ''' and bit 2 of result into the first and second result columns.
    ''' </summary>
    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Pack:=1)> _
    Public Structure RX77Permission
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)> _
        Dim dir As String
        Dim perm As UInteger
        Dim result As UInteger
    End Structure

    ''' <summary>
    ''' Paths as the caller passed them; they may still contain a "&lt;share&gt;" prefix.
    ''' </summary>
    Dim _pathCheck() As String
    ''' <summary>
    ''' Built by SetDataToStruct; index i of each "To" array refers to _pathCheck(i).
    ''' </summary>
    Dim _tRX77PermissionTo() As RX77Permission
    ''' <summary>
    ''' Working copies used by CheckReadWrite and DispData; index i in both arrays describes the
    ''' same path.
    ''' </summary>
    Dim _tRX77Permission() As RX77Permission
    Dim _tChkDirInforTo() As typChkDirInfo
    Dim _tChkDirInfor() As typChkDirInfo

    ''' <summary>
    ''' When True, the recheck button is given the elevation shield on a failed check.
    ''' </summary>
    Dim _isSystemAcount As Boolean = False
    ''' <summary>
    ''' CheckReadWrite turns empty credentials into Nothing, so the native call receives null
    ''' instead of an empty string.
    ''' </summary>
    Dim _domain As String = ""
    Dim _account As String = ""
    Dim _password As String = ""

    Dim _sing As SingletonDrives

    ''' <summary>
    ''' Original label and form heights, saved on load so DispData can expand or collapse the error
    ''' label.
    ''' </summary>
    Dim _heightLblErr As Integer = 0
    Dim _heightForm As Integer = 0
    ''' <summary>
    '''  呼び出し元フォーム
    ''' </summary>
    ''' <remarks>AirBack.exe</remarks>
    Dim _parentForm As Form

    ''' <summary>
    ''' Outcome of the most recent check; btnReturn_Click maps it to OK or Cancel.
    ''' </summary>
    Dim _isResult As Boolean = False
    Public Sub New(ByVal parentForm As Form, ByVal pathCheck() As String, ByVal isSystemAcount As Boolean, Optional ByVal domain As String = "", Optional ByVal account As String = "", Optional ByVal password As String = "")
        MyBase.New()
        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        '追加した InitializeComponent() 呼び出しの後で初期化を実行します。
        _pathCheck = pathCheck
        _isSystemAcount = isSystemAcount
        _domain = domain
        _account = account
        _password = password
        _parentForm = parentForm
    End Sub
#Region "フォームロード"
    ''' <summary>
    ''' Runs the whole check before the form is placed on screen, so the dialog only appears when
    ''' something failed.
    ''' </summary>
    Private Sub dlgCheckReadWriteForBat_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If _eModeProg = enmModeProg.LBFileBackup Then
                Me.Icon = DirectCast(_rm.GetObject("iconLB"), System.Drawing.Icon)
            Else
                Me.Icon = My.Resources.AirBackIcon
            End If

            Me.Cursor = Cursors.WaitCursor
            ' Keeps the form off-screen while the check runs.
            Me.Top = -1000
            Me.Left = -1000
            _heightForm = Me.Height
            _heightLblErr = lblErr.Height
            ' Starts with the error label collapsed; DispData restores it if a folder is missing.
            Me.Height = Me.Height - lblErr.Height
            lblErr.Height = 0
            ' Order matters: MargeStruct copies what SetDataToStruct builds, and CheckReadWrite
            ' reads MargeStruct's arrays.
            SetDataToStruct()
            MargeStruct()
            _isResult = CheckReadWrite()
            ' On success the form is closed from a timer tick rather than here inside Load.
            If _isResult Then
                '問題なし
                tmrKill.Enabled = True
            Else
                '問題あり
                Me.TopMost = True
                DispData()

                If _isSystemAcount = True Then
                    btnCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
                    ' Sends BCM_SETSHIELD with lParam 1 to draw the shield icon, which needs
                    ' FlatStyle.System.
                    SendMessage(New System.Runtime.InteropServices.HandleRef(btnCheck, btnCheck.Handle), &H160C, New System.IntPtr(0), New System.IntPtr(&H1))
                End If
                ' Centres the dialog over the calling form.
                Me.Top = _parentForm.Top + _parentForm.Height / 2 - Me.Height / 2
                Me.Left = _parentForm.Left + _parentForm.Width / 2 - Me.Width / 2

            End If
        Catch ex As Exception
            ' On error the message is shown and the dialog stays open.
            System.Windows.Forms.MessageBox.Show(Me, New System.Diagnostics.StackFrame(0, True).GetMethod().ReflectedType.Name & ":" & New System.Diagnostics.StackFrame(0, True).GetMethod().Name & ControlChars.CrLf & ex.Message, CommonFunc.TITLE_ERROR, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    <System.Runtime.InteropServices.DllImport("user32.dll")> _
    Private Shared Function SendMessage(ByVal hWnd As System.Runtime.InteropServices.HandleRef, ByVal Msg As UInteger, ByVal wParam As System.IntPtr, ByVal lParam As System.IntPtr) As System.IntPtr
    End Function
#End Region

#Region "[チェック実行]"
    ''' <summary>
    ''' Reruns only the permission call; existence flags keep the values computed on load. Passing
    ''' True fills the ○/× result columns, which stay blank on the first display.
    ''' </summary>
    Private Sub btnCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheck.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            _isResult = CheckReadWrite()
            DispData(True)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod().ReflectedType.Name & ":" & System.Reflection.MethodBase.GetCurrentMethod().Name & ControlChars.CrLf & ex.Message, CommonFunc.TITLE_ERROR, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region "[閉じる]"
    ''' <summary>
    ''' Ends the dialog with the outcome of the last check.
    ''' </summary>
    Private Sub btnReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturn.Click
        If _isResult = True Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        End If
        Me.Close()
    End Sub
#End Region

#Region "パス変換 ####<>#######"
    ''' <summary>
    ''' Replaces a "&lt;share&gt;" prefix with that share's local folder. For example,
    ''' "&lt;docs&gt;\sub" with share "docs" at "D:\Data" gives "D:\Data\sub". A path lacking either
    ''' bracket comes back unchanged. An unknown share or any exception yields "".
    ''' </summary>
    Private Function ChangePath(ByVal pathConv As String) As String

        Try
            Dim posOpen As Integer = InStr(pathConv, "<")
            Dim posClose As Integer = InStr(pathConv, ">")

            If posOpen = 0 Or posClose = 0 Then
                Return pathConv
            End If

            ' InStr is 1-based, so posOpen is already the index just past "<". For "<share>\dir",
            ' InStr gives 1 and 7, and Substring(1, 5) yields "share".
            Dim shareName As String = pathConv.Substring(posOpen, posClose - posOpen - 1)
            '< >を取り除く
            Dim pathCut As String = pathConv.Replace("<" & shareName & ">", "")
            '共有元取得
            Dim searcher As New ManagementClass("Win32_Share")
            Dim pathShare As String = ""
            ' Enumerates every Win32_Share instance and takes the path of the first one whose Name
            ' matches.
            For Each share As ManagementObject In searcher.GetInstances()
                '検索対象をコレクションすべて取得するメソッドでコレクションに格納する.
                'このレコードの各プロパティにアクセスします.
                If CStr(share.Item("Name")) = shareName Then
                    pathShare = CStr(share.Item("path"))
                    Exit For
                Else
                    Continue For
                End If
            Next

            If pathShare = "" Then
                Return ""
            End If
            ' A bare "<share>" resolves to just the share's folder.
            If pathCut = "" Then
                Return pathShare
            End If
            Return pathShare & pathCut

        Catch ex As Exception
            Return ""
        End Try

    End Function
#End Region

#Region "構造体にデータをセット & コピーサイズ取得"
    ''' <summary>
    ''' Sizes both "To" arrays to the path count; an empty path list gives empty arrays, which
    ''' CheckReadWrite later reports as a failure.
    ''' </summary>
    Private Function SetDataToStruct() As Boolean

        Try
            _tRX77PermissionTo = Nothing
            _tChkDirInforTo = Nothing

            ReDim _tRX77PermissionTo(_pathCheck.Length - 1)
            ReDim _tChkDirInforTo(_pathCheck.Length - 1)

            ' Every entry asks for perm 3, meaning both bits.
            For i = 0 To _pathCheck.Length - 1
                _tRX77PermissionTo(i).dir = _pathCheck(i)
                'フルアクセスで初期化しておく
                _tRX77PermissionTo(i).perm = 3
            Next
            For i = 0 To _pathCheck.Length - 1
                _tChkDirInforTo(i).SrcOrDst = eSrcDst.DST
                ' Existence is tested on the resolved path with a trailing separator added; an
                ' unresolved share gives a resolved path of "".
                _tChkDirInforTo(i).isExists = System.IO.Directory.Exists _
                                                (CommonFunc.AddFolderSlash(ChangePath(_pathCheck(i))))
            Next

            Return True

        Catch ex As Exception
            Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
        End Try

    End Function
    '検索/除外フォルダ の情報を退避ポイントと合算した構造体を設定
    Private Function MargeStruct() As Boolean

        ' Grows the working arrays one slot at a time with ReDim Preserve. Because the elements
        ' are structures, they are copied by value, so later writes to result do not touch the
        ' "To" arrays.
        Try
            _tRX77Permission = Nothing
            _tChkDirInfor = Nothing
            Dim LastIndex As Integer = 0
            '検索対象
            If _tRX77PermissionTo Is Nothing = False Then
                For i = 0 To _tRX77PermissionTo.Length - 1
                    ReDim Preserve _tRX77Permission(LastIndex)
                    _tRX77Permission(LastIndex) = _tRX77PermissionTo(i)
                    ReDim Preserve _tChkDirInfor(LastIndex)
                    _tChkDirInfor(LastIndex) = _tChkDirInforTo(i)
                    LastIndex += 1
                Next
            End If
            Return True
        Catch ex As Exception
            Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
        End Try

    End Function
#End Region

#Region "Read/Write チェック"
    Private Function CheckReadWrite() As Boolean

        Try

            ' With nothing to check the result is a failure.
            If _tRX77Permission Is Nothing OrElse _tRX77Permission.Length = 0 Then
                Return False
            End If

            ' These assignments persist in the fields, so later checks also pass Nothing.
            If _account = "" Then _account = Nothing
            If _password = "" Then _password = Nothing
            If _domain = "" Then _domain = Nothing

            ' Sends resolved paths in a separate array, leaving the stored dir as the original
            ' text for display.
            Dim struct(_tRX77Permission.Length - 1) As RX77Permission
            Dim ret As Boolean
            For i = 0 To struct.Length - 1
                struct(i).dir = ChangePath(_tRX77Permission(i).dir)
                struct(i).perm = _tRX77Permission(i).perm
            Next

            ret = RX77CheckPermissions(_account, _password, _domain, struct, struct.Length)

            ' Copies the results the native call wrote back into the working array.
            For i = 0 To _tRX77Permission.Length - 1
                _tRX77Permission(i).result = struct(i).result
            Next
            For i = 0 To _tRX77Permission.Length - 1
                ' Fails only when a folder exists and neither bit came back. For example, result 1
                ' (one bit only) still passes, and a missing folder never fails the check.
                If _tRX77Permission(i).result = 0 And _tChkDirInfor(i).isExists = True Then
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
        End Try

    End Function
#End Region

#Region "Read/Write表示"
    ''' <summary>
    ''' Rebuilds the grid from the working arrays. li counts grid rows separately from i, because
    ''' entries whose perm is not 3 are skipped.
    ''' </summary>
    Private Function DispData(Optional ByVal isDispResult As Boolean = False) As Boolean

        Try
            If _tRX77Permission Is Nothing Then
                Return True
            End If

            Dim isNothingDir As Boolean = False

            With DataGridViewListTo
                .SuspendLayout()
                .RowCount = 0

                Dim li As Integer = 0

                For i = 0 To _tRX77Permission.Length - 1
                    If _tRX77Permission(i).perm = 3 Then
                        .RowCount += 1
                        If _tChkDirInfor(i).isExists = True Then
                            .Item(0, li).Value = _tRX77Permission(i).dir
                            ' Masks single bits: result 3 shows ○ in both columns, result 2 shows
                            ' × then ○.
                            Select Case _tRX77Permission(i).result And 1
                                Case 1
                                    If isDispResult Then
                                        .Item(1, li).Value = "○"
                                    End If
                                Case 0
                                    If isDispResult Then
                                        .Item(1, li).Value = "×"
                                    End If
                            End Select
                            Select Case _tRX77Permission(i).result And 2
                                Case 2
                                    If isDispResult Then
                                        .Item(2, li).Value = "○"
                                    End If
                                Case 0
                                    If isDispResult Then
                                        .Item(2, li).Value = "×"
                                    End If
                            End Select
                            DataGridViewListTo(0, li).Style.ForeColor = Color.Black
                            DataGridViewListTo(1, li).Style.ForeColor = Color.Black
                            DataGridViewListTo(2, li).Style.ForeColor = Color.Black
                        Else
                            ' A missing folder gets ？ marks in red and triggers the error label
                            ' below.
                            .Item(0, li).Value = _tRX77Permission(i).dir
                            .Item(1, li).Value = "？"
                            .Item(2, li).Value = "？"
                            DataGridViewListTo(0, li).Style.ForeColor = Color.Red
                            DataGridViewListTo(1, li).Style.ForeColor = Color.Red
                            DataGridViewListTo(2, li).Style.ForeColor = Color.Red
                            isNothingDir = True
                        End If
                        li += 1
                    End If
                Next
                .ClearSelection()
                .ResumeLayout()
            End With
            ' Expands the form to its saved height when any folder is missing and collapses the
            ' label otherwise.
            If isNothingDir = True Then
                lblErr.Visible = True
                lblErr.Height = _heightLblErr
                Me.Height = _heightForm
            Else
                lblErr.Visible = False
                Me.Height = _heightForm - lblErr.Height
            End If

            Return True

        Catch ex As Exception
            Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
        End Try

    End Function
#End Region

#Region "フォーム画面タイトル"
    ''' <summary>
    ''' Disables itself first so the tick closes the dialog only once, with OK.
    ''' </summary>
    Private Sub tmrKill_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrKill.Tick
        tmrKill.Enabled = False
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
#End Region
End Class

' Builds a dialog that lists backup source folders and destination folders from the settings,
' checks each one's access bits through the native RX77CheckPermissions call, and shows the
' results in two grids. On load, SetDataToStruct collects the folders and checks that they exist,
' MargeStruct joins them into one array, and DispData lists them without results. The check button
' sends that array to the DLL, with share-style paths resolved, and then redraws the grids with
' the results. The merged permission array and the folder-info array are parallel, so index i in
' one always describes index i in the other. Next is enabled only when the latest check finds no
' existing folder that lacks a requested bit.
Imports System.Runtime.InteropServices
Imports System.IO
''' <summary>
''' バックアップ先ボックスへの読取み/書込み権ありなしチェック表示、制御を行う画面
''' ＜呼び出し形式＞
'''     Dim iRtn As Integer
'''     Dim dlg As New AirBackFS.dlgCheckReadWrite(_SettingMain, _SettingsSeparate, isSystemAcount)
'''     iRtn = dlg.ShowDialog()
'''     dlg.Dispose()
''' ＜復帰値＞
'''      DialogResult.OK     次へ進む
'''      DialogResult.Cancel 戻る
''' </summary>
''' <remarks></remarks>
Partial Public Class dlgCheckReadWrite

    ''' <summary>
    ''' The settings are kept as passed to the constructor, and every folder this dialog checks
    ''' comes from them.
    ''' </summary>
    Dim _SettingMain As ReadWriteSettingFiles.ReadWriteSettingFiles.typSettingMain = Nothing
    Dim _SettingsSeparate As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateSettings() = Nothing
    ''' <summary>
    ''' Per-side permission arrays built by SetDataToStruct. Entries stay index-aligned with
    ''' _tChkDirInforFrom and _tChkDirInforTo.
    ''' </summary>
    Dim _tRX77PermissionFrom As RX77Permission() = Nothing
    Dim _tRX77PermissionTo As RX77Permission() = Nothing
    ''' <summary>
    ''' Merged array, with sources before destinations. CheckReadWrite fills its result field and
    ''' DispData reads it, so it must stay parallel to _tChkDirInfor.
    ''' </summary>
    Dim _tRX77Permission As RX77Permission() = Nothing
    ''' <summary>
    ''' Existence flags recorded at collection time. A false flag makes the row red with "？" marks,
    ''' and that row never blocks Next.
    ''' </summary>
    Dim _tChkDirInforFrom As typChkDirInfo() = Nothing
    Dim _tChkDirInforTo As typChkDirInfo() = Nothing
    ''' <summary>
    ''' Merged existence info, copied element for element alongside _tRX77Permission in MargeStruct.
    ''' </summary>
    Dim _tChkDirInfor As typChkDirInfo() = Nothing
    Private Enum eSrcDst
        SRC
        DST
    End Enum
    ''' <summary>
    ''' Records for one checked folder which side it came from and whether its resolved path existed
    ''' when the folders were collected.
    ''' </summary>
    Private Structure typChkDirInfo
        Public SrcOrDst As eSrcDst
        Public isExists As Boolean
        Public Sub init(ByVal value As eSrcDst)
            SrcOrDst = value
            isExists = False
        End Sub
    End Structure
    ''' <summary>
    ''' When True, Load puts the shield mark on the check button. The credential fields below are
    ''' passed to the DLL, and CheckReadWrite changes empty ones to Nothing.
    ''' </summary>
    Dim _isSystemAcount As Boolean = False
    Dim _domain As String = ""
    Dim _account As String = ""
    Dim _password As String = ""
    Private _sing As CommonVB.SingletonDrives
    ''' <summary>
    ''' Heights saved in Load before the form is shrunk. DispData uses them to show or hide the
    ''' error label area.
    ''' </summary>
    Dim _heightLblErr As Integer = 0
    Dim _heightForm As Integer = 0
    ''' <summary>
    ''' Structure for checking access authority to a folder
    ''' </summary>
    ''' <remarks>for DLL</remarks>
    <StructLayout(LayoutKind.Sequential, Pack:=1)> _
    Structure RX77Permission
        ''' <summary>
        ''' Marshalled as a wide-character string pointer, so the native side reads a Unicode path.
        ''' A Nothing dir is sent as a null pointer.
        ''' </summary>
        <MarshalAs(UnmanagedType.LPWStr)> Dim dir As String
        ''' <summary>
        ''' Requested bit mask. Sources use 1 and destinations use 3, which is bits 1 and 2.
        ''' DispData also uses this value to choose each row's grid.
        ''' </summary>
        Dim perm As UInteger
        ''' <summary>
        ''' Bit mask written back by the DLL. CheckReadWrite compares it with perm, and DispData
        ''' shows bit 1 and bit 2 as ○ or ×.
        ''' </summary>
        Dim result As UInteger
    End Structure
    Private Declare Function SendMessage Lib "user32.dll" _
    Alias "SendMessage" (ByVal hWnd As System.Runtime.InteropServices.HandleRef, _
    ByVal Msg As UInteger, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr

    ''' <summary>
    ''' Check access authority to folder
    ''' </summary>
    ''' <param name="username">username</param>
    ''' <param name="password">password</param>
    ''' <param name="domain">domain of username</param>
    ''' <param name="perms">the structure for checking access authority to folder  Arrays</param>
    ''' <param name="len">number of arrays of perms</param>
    ''' <returns>perms has been stored results of the folder access authority that has been transmitted the elements, the return value is an argument to return the check result("true" ... No problem with the access to all folders, "false" ... there is a problem with the access to the folder)</returns>
    ''' <remarks>for DLL</remarks>
    <DllImport("AirBackCommons.dll", CharSet:=CharSet.Unicode)> _
    Private Shared Function RX77CheckPermissions(ByVal username As String, ByVal password As String, ByVal domain As String, _
                                                <[In](), Out()> ByVal perms As RX77Permission(), ByVal len As Integer) As Boolean

    End Function

    ''' <summary>
    ''' Only stores the arguments. The folder arrays are built later in Load, so none of the grids
    ''' or arrays are filled until the form loads.
    ''' </summary>
    Public Sub New(ByRef SettingMain As ReadWriteSettingFiles.ReadWriteSettingFiles.typSettingMain, _
                   ByRef SettingsSeparate As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateSettings(), _
                   ByVal isSystemAcount As Boolean, Optional ByVal domain As String = "", Optional ByVal account As String = "", Optional ByVal password As String = "")

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        _SettingMain = SettingMain
        _SettingsSeparate = SettingsSeparate
        _isSystemAcount = isSystemAcount
        _domain = domain
        _account = account
        _password = password
    End Sub

    ''' <summary>
    ''' 初期表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dlgCheckReadWrite_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Full heights are captured before shrinking, so _heightForm means the height with the
            ' error label shown.
            _heightForm = Me.Height
            _heightLblErr = Me.lblErr.Height
            ' The form starts without the error label area. DispData restores it if any folder is
            ' missing.
            Me.Height = Me.Height - Me.lblErr.Height
            Me.lblErr.Height = 0

            _sing = CommonVB.SingletonDrives.GetInstance()
            ' The order matters here. MargeStruct reads the arrays that SetDataToStruct fills, and
            ' DispData reads the merged result. Called without a flag, DispData shows the paths
            ' and the "？" marks but no ○ or ×.
            SetDataToStruct()
            MargeStruct()
            DispData()

            '-----Systemユーザーの場合は[チェック実行]ボタンにシールドアイコンを表示する----------
            If (_isSystemAcount = True) Then
                ' FlatStyle.System hands drawing to the native button control, so the window
                ' message sent to its handle next can change how the button is drawn.
                Me.btnCheck.FlatStyle = FlatStyle.System
                Dim button As New System.Runtime.InteropServices.HandleRef(Me.btnCheck, Me.btnCheck.Handle)
                SendMessage(button, &H160C, New System.IntPtr(0), New System.IntPtr(1))
            End If
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.WindowState = FormWindowState.Normal
        Catch ex As Exception
            ' Any failure while the form loads, including errors rethrown from the helpers with
            ' their method names, is shown here, and the dialog stays open.
            MessageBox.Show(Me, (System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message), _
                            "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' DLL側で読取/書込権の有無をチェック、チェック結果を表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheck.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Next follows the latest check. If CheckReadWrite throws, Enabled keeps its previous
            ' value and the grids are not redrawn.
            btnNext.Enabled = CheckReadWrite()
            ' With True, DispData now shows ○ or × for each existing folder, based on the results
            ' the check just stored.
            DispData(True)
        Catch ex As Exception
            MessageBox.Show(Me, System.Reflection.MethodBase.GetCurrentMethod.Name _
                            & ":" & ex.Message, _
                            "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturn.Click
        ' Setting DialogResult gives ShowDialog its return value. Cancel is documented as going
        ' back.
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' バックアップ元とバックアップ先のチェック情報を一つの配列にまとめる
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function MargeStruct() As Boolean
        Try

            ' The merged arrays are rebuilt from scratch. If both per-side arrays are empty, the
            ' merged arrays stay Nothing, DispData shows nothing, and CheckReadWrite returns
            ' False.
            _tRX77Permission = Nothing
            _tChkDirInfor = Nothing

            ' バックアップ元（空でないもの）、バックアップ先の順に格納する
            Dim idx As Integer = 0
            ' Source entries blanked as duplicates by SetDataToStruct are skipped here. For
            ' example, sources "A","","B" and destination "X" merge to "A","B","X", with info
            ' entries taken from source indexes 0 and 2 and destination index 0.
            If _tRX77PermissionFrom Is Nothing = False Then
                For i As Integer = 0 To _tRX77PermissionFrom.Length - 1
                    If _tRX77PermissionFrom(i).dir <> "" Then
                        ReDim Preserve _tRX77Permission(idx)
                        _tRX77Permission(idx) = _tRX77PermissionFrom(i)
                        ReDim Preserve _tChkDirInfor(idx)
                        _tChkDirInfor(idx) = _tChkDirInforFrom(i)
                        idx += 1
                    End If
                Next
            End If

            ' Every destination entry is copied, including ones with an empty path. The array
            ' grows one element per item through ReDim Preserve.
            If _tRX77PermissionTo Is Nothing = False Then
                For i As Integer = 0 To _tRX77PermissionTo.Length - 1
                    ReDim Preserve _tRX77Permission(idx)
                    _tRX77Permission(idx) = _tRX77PermissionTo(i)
                    ReDim Preserve _tChkDirInfor(idx)
                    _tChkDirInfor(idx) = _tChkDirInforTo(i)
                    idx += 1
                Next
            End If
            Return True
        Catch ex As Exception
            ' Errors are rethrown with the method name as a prefix, and the Load handler shows
            ' them.
            Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Resolves "&lt;ShareName&gt;rest" through this computer's share list (GetSharedResources). For example,
    ''' "&lt;Data&gt;\sub" gives posServer=1 and posFolder=6, so Substring(1, 4) is "Data". If that
    ''' share's path is "D:\S\Data", the result is "D:\S\Data\sub". Input without both markers is
    ''' returned unchanged. An unknown share, a failure, or a "&gt;" placed before "&lt;"
    ''' returns "".
    ''' </summary>
    Private Function ChangePath(ByVal pathConv As String) As String
        Try
            Dim posServer As Integer
            Dim posFolder As Integer
            ' InStr is 1-based and returns 0 when the character is not found. Because of that,
            ' posServer is also the 0-based index of the first character of the share name used by
            ' Substring below.
            posServer = InStr(pathConv, "<")
            posFolder = InStr(pathConv, ">")
            If posServer = 0 Or posFolder = 0 Then
                Return pathConv
            End If

            Dim shareName = pathConv.Substring(posServer, posFolder - posServer - 1)
            ' The whole "<share>" marker is removed, and whatever text is left becomes the suffix
            ' added after the share's real path.
            Dim folder = pathConv.Replace("<" & shareName & ">", "")
            Dim realPath = ""
            ' TryGetValue sets realPath to Nothing when the share is not listed. In VB, Nothing
            ' compares equal to "", so the next test treats an unknown share as a failure.
            CommonVB.CommonFunc.GetSharedResources(True).TryGetValue(shareName, realPath)
            If realPath = "" Then
                Return ""
            End If
            If folder = "" Then
                Return realPath
            End If
            Return realPath & folder
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' 設定情報を基に読取/書込権の有無をチェックする情報を構造体を設定
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SetDataToStruct() As Boolean
        Try
            _tRX77PermissionFrom = Nothing
            _tRX77PermissionTo = Nothing
            _tChkDirInforFrom = Nothing
            _tChkDirInforTo = Nothing

            Dim idx_from As Integer = 0
            ' Only settings that are not cloud folders and whose action mode is Backup become
            ' source entries. Each one requests bit 1.
            For i As Integer = 0 To _SettingsSeparate.Length - 1
                For j As Integer = 0 To _SettingsSeparate(i).tSetting.Count - 1
                    'クラウド以外のバックアップ元の場合
                    If _SettingsSeparate(i).tSetting(j).BackupKindFolder <> CommonVB.CommonFunc.enmBackupKindFolder.Cloud Then
                        If _SettingsSeparate(i).tSetting(j).DoAct = ReadWriteSettingFiles.ReadWriteSettingFiles.enmActMode.Backup Then
                            ReDim Preserve _tRX77PermissionFrom(idx_from)
                            _tRX77PermissionFrom(idx_from).dir = _SettingsSeparate(i).tSetting(j).BackupObject
                            _tRX77PermissionFrom(idx_from).perm = 1
                            ReDim Preserve _tChkDirInforFrom(idx_from)
                            _tChkDirInforFrom(idx_from).SrcOrDst = eSrcDst.SRC
                            ' Existence is tested on the resolved path with a trailing separator
                            ' added. A path that fails to resolve gives "", which tests as
                            ' missing.
                            _tChkDirInforFrom(idx_from).isExists = _
                                System.IO.Directory.Exists(CommonVB.CommonFunc.AddFolderSlash(ChangePath(_SettingsSeparate(i).tSetting(j).BackupObject)))
                            idx_from += 1
                        End If
                    End If
                Next
            Next
            '重複フォルダが存在する場合が考えられるので、Fromとして
            '格納される重複を除去しておく
            If _tRX77PermissionFrom Is Nothing = False Then
                ' Duplicates are found by case-insensitive comparison of the unresolved setting
                ' text. The later copy's dir is blanked instead of removed, so indexes stay
                ' aligned with _tChkDirInforFrom. For example, "C:\A", "c:\a", "D:\B" becomes
                ' "C:\A", "", "D:\B".
                For i As Integer = 0 To _tRX77PermissionFrom.Length - 2
                    For j As Integer = i + 1 To _tRX77PermissionFrom.Length - 1
                        If _tRX77PermissionFrom(i).dir.ToLower = _tRX77PermissionFrom(j).dir.ToLower Then
                            _tRX77PermissionFrom(j).dir = ""
                        End If
                    Next
                Next
            End If

            Dim idx_to As Integer = 0
            ' Destination arrays are sized up front, one entry per separate settings file. With a
            ' count of 0, ReDim to -1 gives an empty array rather than Nothing, so MargeStruct
            ' adds no destinations.
            ReDim _tRX77PermissionTo(_SettingMain.tSeparateFile.Count - 1)
            ReDim _tChkDirInforTo(_SettingMain.tSeparateFile.Count - 1)
            For i As Integer = 0 To _SettingMain.tSeparateFile.Count - 1
                _tRX77PermissionTo(idx_to).dir = _SettingMain.tSeparateFile(i).BackupToFolder
                ' Destinations request mask 3, which is bits 1 and 2, so both grid columns apply
                ' to them.
                _tRX77PermissionTo(idx_to).perm = 3
                _tChkDirInforTo(idx_to).SrcOrDst = eSrcDst.DST
                _tChkDirInforTo(idx_to).isExists = Directory.Exists(CommonVB.CommonFunc.AddFolderSlash(ChangePath(_SettingMain.tSeparateFile(i).BackupToFolder)))
                idx_to += 1
            Next
            Return True
        Catch ex As Exception
            Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' DLL側で読取/書込権の有無をチェック、結果をDLLの戻り値として返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckReadWrite() As Boolean

        Try
            ' With nothing to check, False keeps Next disabled.
            If _tRX77Permission Is Nothing = True OrElse _tRX77Permission.Length = 0 Then
                Return False
            End If
            ' Empty credentials become Nothing, so the DLL gets null strings instead of empty
            ' ones. The fields keep the change for later clicks.
            If String.Empty = _account Then
                _account = Nothing
            End If
            If String.Empty = _password Then
                _password = Nothing
            End If
            If String.Empty = _domain Then
                _domain = Nothing
            End If

            'Substitution paths to be checked to an array of structures for checking
            Dim tRX77PermissionChk() As RX77Permission = New RX77Permission(_tRX77Permission.Length - 1) {}
            For i As Integer = 0 To tRX77PermissionChk.Length - 1
                ' Only this copy gets resolved paths. _tRX77Permission keeps the setting text, so
                ' the grids still show the "<share>" form.
                tRX77PermissionChk(i).dir = ChangePath(_tRX77Permission(i).dir)
                tRX77PermissionChk(i).perm = _tRX77Permission(i).perm
            Next
            'access right to the folder checking
            Dim b As Boolean = RX77CheckPermissions(_account, _password, _domain, tRX77PermissionChk, tRX77PermissionChk.Length)
            'Substitution of result of the access authority confirmation for counting
            For i As Integer = 0 To _tRX77Permission.Length - 1
                ' The array is declared In/Out, so the DLL's result values are copied back into
                ' the copy. Here they move to the merged array, whose index order matches.
                _tRX77Permission(i).result = tRX77PermissionChk(i).result
            Next
            For i As Integer = 0 To _tRX77Permission.Length - 1
                ' Next is blocked only by a folder that exists and whose result lacks a requested bit.
                ' Missing folders never block here. They are reported through the "？" marks
                ' instead.
                If (_tRX77Permission(i).result And _tRX77Permission(i).perm) <> _tRX77Permission(i).perm And _tChkDirInfor(i).isExists = True Then
                    Return False
                End If
            Next
            Return True

        Catch ex As Exception
            Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' チェック結果を表示
    ''' </summary>
    ''' <param name="isDispResult">表示を行う指示、Falseの場合結果の表示を行わない（チェック中の表示もしくはブランクの表示)</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function DispData(Optional ByVal isDispResult As Boolean = False) As Boolean
        Try
            ' Nothing is collected, so the grids and the error label keep their current state.
            If _tRX77Permission Is Nothing Then
                Return True
            End If
            Dim isAnyMissing As Boolean = False
            With DataGridViewListFrom
                .SuspendLayout()
                ' Setting RowCount to 0 clears the grid. Rows are added one at a time, with idx
                ' counting rows in this grid only, separate from i.
                .RowCount = 0
                Dim idx As Integer = 0
                For i As Integer = 0 To _tRX77Permission.Length - 1
                    ' Rows are routed by the requested mask, not by SrcOrDst. Every entry with
                    ' mask 1 appears in the source grid.
                    If _tRX77Permission(i).perm = 1 Then
                        .RowCount += 1
                        If _tChkDirInfor(i).isExists = True Then
                            .Item(0, idx).Value = _tRX77Permission(i).dir
                            ' Before any check, result is still 0, so without isDispResult the
                            ' result cell stays blank. With it, bit 1 clear shows × and bit 1 set
                            ' shows ○.
                            Select Case _tRX77Permission(i).result And 1
                                Case 0
                                    If isDispResult = False Then
                                        Exit Select
                                    End If
                                    .Item(1, idx).Value = "×"
                                Case 1
                                    If isDispResult = True Then
                                        .Item(1, idx).Value = "○"
                                    End If
                            End Select
                            Me.DataGridViewListFrom.Item(0, idx).Style.ForeColor = Color.Black
                            Me.DataGridViewListFrom.Item(1, idx).Style.ForeColor = Color.Black
                        Else
                            ' A missing folder shows "？" whether or not results are requested, and
                            ' the whole row turns red.
                            .Item(0, idx).Value = _tRX77Permission(i).dir
                            .Item(1, idx).Value = "？"
                            Me.DataGridViewListFrom.Item(0, idx).Style.ForeColor = Color.Red
                            Me.DataGridViewListFrom.Item(1, idx).Style.ForeColor = Color.Red
                            isAnyMissing = True
                        End If
                        idx += 1
                    End If
                Next
                .ClearSelection()
                .ResumeLayout()
            End With
            With DataGridViewListTo
                .SuspendLayout()
                .RowCount = 0
                Dim idx As Integer = 0
                For i As Integer = 0 To _tRX77Permission.Length - 1
                    ' Destination rows have mask 3. Columns 1 and 2 show bits 1 and 2 of the
                    ' result separately.
                    If _tRX77Permission(i).perm = 3 Then
                        .RowCount += 1
                        If _tChkDirInfor(i).isExists = True Then
                            .Item(0, idx).Value = _tRX77Permission(i).dir
                            Select Case _tRX77Permission(i).result And 1
                                Case 0
                                    If isDispResult = False Then
                                        Exit Select
                                    End If
                                    .Item(1, idx).Value = "×"
                                Case 1
                                    If isDispResult = True Then
                                        .Item(1, idx).Value = "○"
                                    End If
                            End Select
                            ' The same rule as for column 1 applies, tested on bit 2, and the ○ or
                            ' × goes in column 2.
                            Select Case _tRX77Permission(i).result And 2
                                Case 0
                                    If isDispResult = False Then
                                        Exit Select
                                    End If
                                    .Item(2, idx).Value = "×"
                                Case 2
                                    If isDispResult = True Then
                                        .Item(2, idx).Value = "○"
                                    End If
                            End Select
                            Me.DataGridViewListTo.Item(0, idx).Style.ForeColor = Color.Black
                            Me.DataGridViewListTo.Item(1, idx).Style.ForeColor = Color.Black
                            Me.DataGridViewListTo.Item(2, idx).Style.ForeColor = Color.Black
                        Else
                            .Item(0, idx).Value = _tRX77Permission(i).dir
                            .Item(1, idx).Value = "？"
                            .Item(2, idx).Value = "？"
                            Me.DataGridViewListTo.Item(0, idx).Style.ForeColor = Color.Red
                            Me.DataGridViewListTo.Item(1, idx).Style.ForeColor = Color.Red
                            Me.DataGridViewListTo.Item(2, idx).Style.ForeColor = Color.Red
                            isAnyMissing = True
                        End If
                        idx += 1
                    End If
                Next
                .ClearSelection()
                .ResumeLayout()
            End With
            ' isAnyMissing is set True when any listed folder is missing. In that case the error label
            ' is shown and the form returns to its full height.
            If isAnyMissing = True Then
                Me.lblErr.Visible = True
                Me.lblErr.Height = _heightLblErr
                Me.Height = _heightForm
            Else
                Me.lblErr.Visible = False
                ' The label is hidden and the form shrinks by the saved label height, giving the
                ' same height Load set at first.
                Me.Height = _heightForm - _heightLblErr
            End If
            Return True
        Catch ex As Exception
            Throw New Exception(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Function


End Class

' Shows saved HTML notice files one at a time for the chosen edition. It uses files named like
' *_*.html, searched recursively under that edition's Information folder. The list of paths is
' sorted as strings and kept with the current position in _tFileInfo, which starts on the last
' entry. Loading, stepping and deleting all change that position and then call ReadFileInfoFromRI.
' That method puts the file's first three lines into the labels and its fourth line into the
' browser as HTML. Each content change first clears _isDisplayed, so the browser's own load of the
' new HTML is let through, while later link clicks are cancelled and opened externally.
Imports CommonVB

Public Class frmDisplayInfomation
    ''' <summary>
    ''' Holds the sorted full paths and the position of the shown file; index is -1 once the list
    ''' has been emptied, and higher indexes are later in sort order.
    ''' </summary>
    Private Structure typFileInfo
        Dim index As Integer
        Dim lstFileInfo As List(Of String)
    End Structure

    Private _tFileInfo As typFileInfo
    ''' <summary>
    ''' Gates webBrowser_Navigating: False lets exactly one navigation through and then becomes
    ''' True, after which navigations are cancelled.
    ''' </summary>
    Private _isDisplayed As Boolean = False
    ''' <summary>
    ''' Selects which Information folder ReadHistoryFiles scans.
    ''' </summary>
    Private _eAirBack As clsActivation.enmAirBack

    Public Sub New(eAirBack As clsActivation.enmAirBack)
        InitializeComponent()
        _eAirBack = eAirBack
    End Sub

    Private Sub frmDisplayInfomation_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Try
            ' When _rm is Nothing the icon comes from the project resources, otherwise from _rm's
            ' "iconLB" object.
            If _rm Is Nothing Then
                Icon = My.Resources.AirBackIcon
            Else
                Icon = _rm.GetObject("iconLB")
            End If

            lblVar1.Text = ""
            lblVar2.Text = ""
            lblVar3.Text = ""

            ' Any exception from the helpers reaches the Catch below, which logs it and reports it
            ' in a message box.
            DispHistoryFilesAndChangeButton()

        Catch ex As Exception
            WriteLogForSupport(Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name() & ":" & Reflection.MethodBase.GetCurrentMethod.Name() & vbCrLf & _
                             ex.Message, CommonFunc.TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnRefresh_Click(sender As System.Object, e As System.EventArgs) Handles btnRefresh.Click
        Try
            ' Cleared before reloading so the browser load of the refreshed HTML is not cancelled.
            _isDisplayed = False
            DispHistoryFilesAndChangeButton()

            ' On its tick the timer sets _isDisplayed back to True.
            tmrReturn.Enabled = True

        Catch ex As Exception
            WriteLogForSupport(Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name() & ":" & Reflection.MethodBase.GetCurrentMethod.Name() & vbCrLf & _
                             ex.Message, CommonFunc.TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnUp_Click(sender As System.Object, e As System.EventArgs) Handles btnUp.Click
        Try
            If _tFileInfo.lstFileInfo Is Nothing OrElse _tFileInfo.lstFileInfo.Count = 0 Then Exit Sub
            _isDisplayed = False

            ' Moves toward the end of the sorted list, clamped at the last index. Example with 3
            ' files: index 1 becomes 2, 2 is not less than 2, so Up is disabled.
            _tFileInfo.index += 1
            If _tFileInfo.index < _tFileInfo.lstFileInfo.Count - 1 Then
                btnUp.Enabled = True
                btnDw.Enabled = True
            Else
                _tFileInfo.index = _tFileInfo.lstFileInfo.Count - 1
                btnUp.Enabled = False
                btnDw.Enabled = True
            End If
            ReadFileInfoFromRI(_tFileInfo)

        Catch ex As Exception
            WriteLogForSupport(Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name() & ":" & Reflection.MethodBase.GetCurrentMethod.Name() & vbCrLf & _
                             ex.Message, CommonFunc.TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnDw_Click(sender As System.Object, e As System.EventArgs) Handles btnDw.Click
        Try
            If _tFileInfo.lstFileInfo Is Nothing OrElse _tFileInfo.lstFileInfo.Count = 0 Then Exit Sub
            _isDisplayed = False

            ' Moves toward the start, clamped at 0. Example: index 1 becomes 0, 0 is not greater
            ' than 0, so Down is disabled.
            _tFileInfo.index -= 1
            If _tFileInfo.index > 0 Then
                btnUp.Enabled = True
                btnDw.Enabled = True
            Else
                _tFileInfo.index = 0
                btnUp.Enabled = True
                btnDw.Enabled = False
            End If
            ReadFileInfoFromRI(_tFileInfo)

        Catch ex As Exception
            WriteLogForSupport(Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name() & ":" & Reflection.MethodBase.GetCurrentMethod.Name() & vbCrLf & _
                             ex.Message, CommonFunc.TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnDel_Click(sender As System.Object, e As System.EventArgs) Handles btnDel.Click
        Try
            _isDisplayed = False

            lblVar1.Text = ""
            lblVar2.Text = ""
            lblVar3.Text = ""
            webBrowser.DocumentText = ""

            ' The display is already cleared, so an empty list leaves a blank form.
            If _tFileInfo.lstFileInfo Is Nothing OrElse _tFileInfo.lstFileInfo.Count = 0 Then Exit Sub
            If System.IO.File.Exists(_tFileInfo.lstFileInfo.Item(_tFileInfo.index)) Then
                System.IO.File.Delete(_tFileInfo.lstFileInfo.Item(_tFileInfo.index))
            End If
            ' The entry is removed even when the file was already gone from disk.
            _tFileInfo.lstFileInfo.RemoveAt(_tFileInfo.index)
            ' Buttons are chosen from the remaining count only; with one file left there is
            ' nothing to step to.
            Select Case _tFileInfo.lstFileInfo.Count
                Case 0
                    _tFileInfo.index = -1
                    webBrowser.DocumentText = ""
                    btnDel.Enabled = False
                    btnUp.Enabled = False
                    btnDw.Enabled = False
                    Exit Sub

                Case 1
                    btnUp.Enabled = False
                    btnDw.Enabled = False

                Case Else
                    btnUp.Enabled = True
                    btnDw.Enabled = True
            End Select

            _tFileInfo.lstFileInfo.Sort()
            ' Steps back one position, clamped at 0. Example: deleting index 2 of 3 leaves 2 files
            ' and shows index 1; deleting index 0 shows the new index 0.
            _tFileInfo.index -= 1
            If _tFileInfo.index < 0 Then _tFileInfo.index = 0
            _isDisplayed = False
            ReadFileInfoFromRI(_tFileInfo)

            ' Restarts the timer that sets _isDisplayed back to True.
            tmrReturn.Enabled = True

        Catch ex As Exception
            WriteLogForSupport(Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name() & ":" & Reflection.MethodBase.GetCurrentMethod.Name() & vbCrLf & _
                             ex.Message, CommonFunc.TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Try
            Close()

        Catch ex As Exception
            WriteLogForSupport(Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name() & ":" & Reflection.MethodBase.GetCurrentMethod.Name() & vbCrLf & _
                             ex.Message, CommonFunc.TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The result is the number of notice files found. A result of 0 changes no button here.
    ''' A result of 1 enables only refresh and delete, since there is nothing to step to.
    ''' </summary>
    Private Sub DispHistoryFilesAndChangeButton()
        Dim lngRet As Long

        Try
            lngRet = ReadHistoryFiles()

            ' With several files ReadHistoryFiles has selected the last one, so Up starts disabled
            ' and Down enabled. Example: 4 files gives index 3.
            Select Case lngRet
                Case 1
                    btnRefresh.Enabled = True
                    btnDel.Enabled = True
                Case 0
                Case Else
                    btnRefresh.Enabled = True
                    btnUp.Enabled = False
                    btnDw.Enabled = True
                    btnDel.Enabled = True
            End Select

        Catch ex As Exception
            WriteLogForSupport(Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            Throw New Exception(ex.Message)
        End Try
    End Sub

    Private Function ReadHistoryFiles() As Long
        Dim strScanPath As String
        Dim arrFiles As String()

        Try
            ' This default path is used for any edition value not handled in the Select below.
            strScanPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\RI\AirBack\Information"

            Select Case _eAirBack
                Case clsActivation.enmAirBack.ForPC
                    strScanPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\RI\AirBack\Information"

                Case clsActivation.enmAirBack.ForFS
                    strScanPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\RI\AirBackFS\Information"

                Case clsActivation.enmAirBack.ForMSSQL
                    strScanPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\RI\AirBack for MSSQL\Information"

                Case clsActivation.enmAirBack.Personal
                    strScanPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\RI\AirBackPersonal\Information"
            End Select

            ' A missing folder clears the display but leaves the list, index and buttons as they
            ' were.
            If System.IO.Directory.Exists(strScanPath) = False Then
                lblVar1.Text = ""
                lblVar2.Text = ""
                lblVar3.Text = ""
                webBrowser.DocumentText = ""

                Return 0
            End If

            arrFiles = System.IO.Directory.GetFiles(strScanPath, "*_*.html", System.IO.SearchOption.AllDirectories)
            ' An empty folder resets the list to empty with index -1, so the step and delete
            ' handlers exit early.
            If arrFiles Is Nothing OrElse arrFiles.Length = 0 Then
                lblVar1.Text = ""
                lblVar2.Text = ""
                lblVar3.Text = ""
                webBrowser.DocumentText = ""
                _tFileInfo.lstFileInfo = New List(Of String)
                _tFileInfo.index = -1
                btnUp.Enabled = False
                btnDw.Enabled = False
                btnDel.Enabled = False

                Return 0
            End If

            _tFileInfo.lstFileInfo = New List(Of String)
            For Each strFile As String In arrFiles
                _tFileInfo.lstFileInfo.Add(strFile)
            Next
            ' Ordinal string sort of full paths, so subfolder names take part in the ordering.
            _tFileInfo.lstFileInfo.Sort()
            _tFileInfo.index = _tFileInfo.lstFileInfo.Count - 1

            ReadFileInfoFromRI(_tFileInfo)
            ' Returned as the count used by DispHistoryFilesAndChangeButton to pick button states.
            Return _tFileInfo.lstFileInfo.Count

        Catch ex As Exception
            WriteLogForSupport(Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            ' Rethrown with only the message, so the calling event handler logs it again and shows
            ' it.
            Throw New Exception(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' The structure is passed by value, so the caller's index must already be in range. An
    ''' out-of-range index throws, and the Catch turns that into a plain Exception.
    ''' </summary>
    Private Sub ReadFileInfoFromRI(tFileInfo As typFileInfo)
        Dim srReader As IO.StreamReader
        Try
            If System.IO.File.Exists(tFileInfo.lstFileInfo.Item(tFileInfo.index)) = False Then
                lblVar1.Text = ""
                lblVar2.Text = ""
                lblVar3.Text = ""
                ' If the file was removed outside the form, the display is blanked rather than
                ' raising an error.
                webBrowser.DocumentText = ""

                Exit Sub
            End If

            ' The file is read as UTF-16 little-endian. ReadLine gives Nothing for any of the four
            ' lines the file lacks.
            srReader = New IO.StreamReader(tFileInfo.lstFileInfo.Item(tFileInfo.index), System.Text.Encoding.Unicode)
            lblVar1.Text = srReader.ReadLine()
            lblVar2.Text = srReader.ReadLine()
            lblVar3.Text = srReader.ReadLine()
            webBrowser.DocumentText = srReader.ReadLine()
            srReader.Close()

        Catch ex As Exception
            WriteLogForSupport(Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            Throw New Exception(ex.Message)
        End Try
    End Sub

    Private Sub webBrowser_Navigating(sender As System.Object, e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles webBrowser.Navigating
        Dim proc As System.Diagnostics.Process

        Try
            ' The first navigation after a reset is the load caused by setting DocumentText, so it
            ' proceeds and arms the flag.
            If _isDisplayed = False Then
                _isDisplayed = True
                Exit Sub
            End If
            ' Every later navigation is cancelled inside the form. Only http and https links go on
            ' to open with the system's default handler.
            e.Cancel = True

            If e.Url.AbsoluteUri = "" Then Exit Sub
            If e.Url.Scheme <> Uri.UriSchemeHttp AndAlso e.Url.Scheme <> Uri.UriSchemeHttps Then Exit Sub

            ' Connectivity is checked with the stored proxy settings, and a warning is shown
            ' instead when no connection is available.
            If IsInternetConnected(_proxyUser, _proxyPass, _proxyHost, _isUseIESetting, False) = False Then
                MessageBox.Show(Me, "インターネット接続ができないため、アップデータのWebサイトに接続できません。" & vbCrLf & _
                                    "インターネット接続できる環境で接続してください。", "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            proc = System.Diagnostics.Process.Start(e.Url.AbsoluteUri)

        Catch ex As Exception
            WriteLogForSupport(Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
            MessageBox.Show(Me, Reflection.MethodBase.GetCurrentMethod.ReflectedType.Name() & ":" & Reflection.MethodBase.GetCurrentMethod.Name() & vbCrLf & _
                             ex.Message, CommonFunc.TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub tmrReturn_Tick(sender As System.Object, e As System.EventArgs) Handles tmrReturn.Tick
        ' Runs once per arming: it stops itself and marks the content as displayed, so later link
        ' clicks are cancelled and opened externally even if no load used up the reset.
        tmrReturn.Enabled = False
        _isDisplayed = True
    End Sub
End Class

' Drives a multi-page first-time backup setup wizard whose pages are panels shown through
' PanelManager. The _isModeNorm flag picks the route: when False, only panels 1–5 and 11 are
' visited; when True, all eleven are visited, except panel 10 when _isNouseMail is True.
' GetNextPage and GetPrevPage work out the neighbouring page from the form's _ePage field and can
' refresh the Next button and progress arrow through ChangeCommitLabel and ChangePicArrowPosition.
' ChangePanel then shows the matching panel. CheckPageContent validates the page being left and
' calls SetLastInfo to fill the summary labels just before the final page.
Option Explicit On
Option Strict On

Imports System.IO
Imports CommonVB.CommonFunc
Imports CommonVB

Partial Public Class frmFirstTime
    Inherits Form


#Region "変数宣言"
    ''' <summary>
    ''' 表示されているページの検索
    ''' </summary>
    Private Enum enmPage
        ''' <summary>
        ''' Values run from ManagePanel_01 (0) to ManagePanel_11 (10). ChangePanel, GetNextPage,
        ''' GetPrevPage, ChangePicArrowPosition and CheckPageContent each switch on them, so a new
        ''' page has to be handled in each of those switches.
        ''' </summary>
        ManagePanel_01
        ManagePanel_02
        ManagePanel_03
        ManagePanel_04
        ManagePanel_05
        ManagePanel_06
        ManagePanel_07
        ManagePanel_08
        ManagePanel_09
        ManagePanel_10
        ManagePanel_11
    End Enum

#End Region

#Region "基本画面推移"
    ''' <summary>
    ''' パネルの切り替えを行う
    ''' </summary>
    ''' <param name="ePage"></param>
    ''' <remarks></remarks>
    Private Sub ChangePanel(ByVal ePage As enmPage)
        ' Every method here catches any exception and rethrows a new ApplicationException. Its
        ' message is the method name, a colon and the caught message, for example
        ' "ChangePanel:...", so only the message text reaches the caller.
        Try

            ' When _isModeNorm is False, only panels 1–5 and 11 have their own case. Pages 6–10
            ' fall to Case Else and show ManagedPanel_01 rather than their own panel.
            Select Case _isModeNorm
                '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
                Case False
                    '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
                    Select Case ePage
                        Case enmPage.ManagePanel_01
                            PanelManager.SelectedPanel = ManagedPanel_01
                        Case enmPage.ManagePanel_02
                            PanelManager.SelectedPanel = ManagedPanel_02
                        Case enmPage.ManagePanel_03
                            PanelManager.SelectedPanel = ManagedPanel_03
                        Case enmPage.ManagePanel_04
                            PanelManager.SelectedPanel = ManagedPanel_04
                        Case enmPage.ManagePanel_05
                            PanelManager.SelectedPanel = ManagedPanel_05
                        Case enmPage.ManagePanel_11
                            PanelManager.SelectedPanel = ManagedPanel_11
                        ' Catches pages 6–10 on the short route, and any value outside the enum.
                        Case Else
                            PanelManager.SelectedPanel = ManagedPanel_01
                    End Select
                    '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
                Case True
                    '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
                    Select Case ePage
                        Case enmPage.ManagePanel_01
                            PanelManager.SelectedPanel = ManagedPanel_01
                        Case enmPage.ManagePanel_02
                            PanelManager.SelectedPanel = ManagedPanel_02
                        Case enmPage.ManagePanel_03
                            PanelManager.SelectedPanel = ManagedPanel_03
                        Case enmPage.ManagePanel_04
                            PanelManager.SelectedPanel = ManagedPanel_04
                        Case enmPage.ManagePanel_05
                            PanelManager.SelectedPanel = ManagedPanel_05
                        Case enmPage.ManagePanel_06
                            PanelManager.SelectedPanel = ManagedPanel_06
                        Case enmPage.ManagePanel_07
                            PanelManager.SelectedPanel = ManagedPanel_07
                        Case enmPage.ManagePanel_08
                            PanelManager.SelectedPanel = ManagedPanel_08
                        Case enmPage.ManagePanel_09
                            PanelManager.SelectedPanel = ManagedPanel_09
                        Case enmPage.ManagePanel_10
                            PanelManager.SelectedPanel = ManagedPanel_10
                        Case enmPage.ManagePanel_11
                            PanelManager.SelectedPanel = ManagedPanel_11
                        ' In the True branch every enum member has its own case, so Case Else is
                        ' reached only by a value outside the enum's range.
                        Case Else
                            PanelManager.SelectedPanel = ManagedPanel_01
                    End Select
                    '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
            End Select
            '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^

        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 前のパネルを得る
    ''' </summary>
    ''' <param name="ePage"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetPrevPage(ByVal ePage As enmPage, Optional ByVal IsWithLabelChange As Boolean = False) As enmPage
        ' Holds the chosen page; it starts as ManagePanel_01 (0) and is always set by one of the
        ' cases below.
        Dim eReturnPage As enmPage
        Try

            ' The step back is chosen from the form's _ePage field. ChangeCommitLabel then updates
            ' the UI only when IsWithLabelChange is True, so callers can compute a neighbour
            ' without changing the Next button or arrow.
            Select Case _isModeNorm
                '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
                Case False
                    '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
                    Select Case _ePage
                        ' The short route going back is 11→5→4→3→2→1, which skips the advanced
                        ' panels 6–10 exactly as GetNextPage skips them going forward.
                        Case enmPage.ManagePanel_11
                            eReturnPage = enmPage.ManagePanel_05
                        Case enmPage.ManagePanel_05
                            eReturnPage = enmPage.ManagePanel_04
                        Case enmPage.ManagePanel_04
                            eReturnPage = enmPage.ManagePanel_03
                        Case enmPage.ManagePanel_03
                            eReturnPage = enmPage.ManagePanel_02
                        Case enmPage.ManagePanel_02
                            eReturnPage = enmPage.ManagePanel_01
                        Case enmPage.ManagePanel_01
                            ' Back from the first page wraps round to the last page, 11, instead
                            ' of stopping.
                            eReturnPage = enmPage.ManagePanel_11
                        Case Else
                            eReturnPage = enmPage.ManagePanel_01
                    End Select
                    '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
                Case True
                    '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
                    Select Case _ePage
                        Case enmPage.ManagePanel_11
                            ' On the full route, the page before 11 depends on the mail setting.
                            ' With _isNouseMail True, panel 10 was skipped going forward, so Back
                            ' from 11 returns 9, and otherwise it returns 10.
                            If _isNouseMail Then
                                eReturnPage = enmPage.ManagePanel_09
                            Else
                                eReturnPage = enmPage.ManagePanel_10
                            End If
                        Case enmPage.ManagePanel_10
                            eReturnPage = enmPage.ManagePanel_09
                        Case enmPage.ManagePanel_09
                            eReturnPage = enmPage.ManagePanel_08
                        Case enmPage.ManagePanel_08
                            eReturnPage = enmPage.ManagePanel_07
                        Case enmPage.ManagePanel_07
                            eReturnPage = enmPage.ManagePanel_06
                        Case enmPage.ManagePanel_06
                            eReturnPage = enmPage.ManagePanel_05
                        Case enmPage.ManagePanel_05
                            eReturnPage = enmPage.ManagePanel_04
                        Case enmPage.ManagePanel_04
                            eReturnPage = enmPage.ManagePanel_03
                        Case enmPage.ManagePanel_03
                            eReturnPage = enmPage.ManagePanel_02
                        Case enmPage.ManagePanel_02
                            eReturnPage = enmPage.ManagePanel_01
                        Case enmPage.ManagePanel_01
                            eReturnPage = enmPage.ManagePanel_11
                        ' Case Else sends any unlisted value back to the first page; in this
                        ' branch only a value outside the enum can get here.
                        Case Else
                            eReturnPage = enmPage.ManagePanel_01
                    End Select
                    '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
            End Select
            '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^

            ChangeCommitLabel(eReturnPage, IsWithLabelChange)

            ' The label and arrow were updated just above, before returning, so the UI already
            ' reflects eReturnPage when the caller switches panels with ChangePanel.
            Return eReturnPage

        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Function


    ''' <summary>
    ''' 前のページへの遷移する場合の処理
    ''' </summary>
    ''' <param name="eTmpPage"></param>
    ''' <remarks></remarks>
    Private Sub ChangeCommitLabel(ByVal eTmpPage As enmPage, Optional ByVal IsWithLabelChange As Boolean = False)
        Try

            ' With the default False nothing on screen changes; this only refreshes the Next
            ' button and the progress marker for the page given.
            If IsWithLabelChange = True Then
                ' The final page, 11, turns the Next button into a "完了" (finish) button. Every
                ' other page, including one reached by wrapping back, shows "次へ" again.
                If eTmpPage = enmPage.ManagePanel_11 Then
                    btnNext.Text = "完了"
                Else
                    btnNext.Text = "次へ"
                End If
                ' Keeps the progress arrow and the highlighted step label in line with the page
                ' whose button text was just set.
                ChangePicArrowPosition(eTmpPage)
            End If
        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 次のパネルを得る
    ''' </summary>
    ''' <param name="ePage"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetNextPage(ByVal ePage As enmPage, Optional ByVal IsWithLabelChange As Boolean = False) As enmPage
        Dim eReturnPage As enmPage
        Try

            ' Works like GetPrevPage in reverse, from _ePage. Example: with _isModeNorm True,
            ' _ePage = ManagePanel_09 and _isNouseMail True, the result is ManagePanel_11; with
            ' _isNouseMail False, it is ManagePanel_10.
            Select Case _isModeNorm
                '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
                Case False
                    '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
                    Select Case _ePage
                        Case enmPage.ManagePanel_01
                            eReturnPage = enmPage.ManagePanel_02
                        Case enmPage.ManagePanel_02
                            eReturnPage = enmPage.ManagePanel_03
                        Case enmPage.ManagePanel_03
                            eReturnPage = enmPage.ManagePanel_04
                        Case enmPage.ManagePanel_04
                            eReturnPage = enmPage.ManagePanel_05
                        Case enmPage.ManagePanel_05
                            ' On the short route, panel 5 leads straight to the final page 11,
                            ' which is why CheckPageContent fills the summary while leaving panel
                            ' 5 in this mode.
                            eReturnPage = enmPage.ManagePanel_11
                        Case enmPage.ManagePanel_11
                            ' Next from the final page wraps to the first page.
                            eReturnPage = enmPage.ManagePanel_01
                        Case Else
                            ' Any value not listed goes to the final page here, whereas
                            ' GetPrevPage sends unknown values to the first page.
                            eReturnPage = enmPage.ManagePanel_11
                    End Select
                    '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
                Case True
                    '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
                    Select Case _ePage
                        Case enmPage.ManagePanel_01
                            eReturnPage = enmPage.ManagePanel_02
                        Case enmPage.ManagePanel_02
                            eReturnPage = enmPage.ManagePanel_03
                        Case enmPage.ManagePanel_03
                            eReturnPage = enmPage.ManagePanel_04
                        Case enmPage.ManagePanel_04
                            eReturnPage = enmPage.ManagePanel_05
                        Case enmPage.ManagePanel_05
                            eReturnPage = enmPage.ManagePanel_06
                        Case enmPage.ManagePanel_06
                            eReturnPage = enmPage.ManagePanel_07
                        Case enmPage.ManagePanel_07
                            eReturnPage = enmPage.ManagePanel_08
                        Case enmPage.ManagePanel_08
                            eReturnPage = enmPage.ManagePanel_09
                        Case enmPage.ManagePanel_09
                            ' Panel 10 is shown only when mail is in use. Otherwise the route
                            ' jumps from 9 to 11, matching the SetLastInfo calls in
                            ' CheckPageContent for panels 9 and 10.
                            If _isNouseMail Then
                                eReturnPage = enmPage.ManagePanel_11
                            Else
                                eReturnPage = enmPage.ManagePanel_10
                            End If
                        Case enmPage.ManagePanel_10
                            eReturnPage = enmPage.ManagePanel_11
                        Case enmPage.ManagePanel_11
                            eReturnPage = enmPage.ManagePanel_01
                        Case Else
                            ' Reached only by a value outside the enum, since every member has its
                            ' own case in this branch.
                            eReturnPage = enmPage.ManagePanel_11
                    End Select
                    '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
            End Select
            '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^

            ChangeCommitLabel(eReturnPage, IsWithLabelChange)

            Return eReturnPage

        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' 初期設定ウィザードなのに、既にファイルバックアップが存在していた場合
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckBeforeRestore()
        Try

            ' Combines the chosen folder with the relative restore path. For example, txtFolder
            ' "D:\" gives "D:\LB\$AFS\FileBackupRestore". If that folder is missing, no earlier
            ' backup is assumed and nothing is asked.
            If System.IO.Directory.Exists(System.IO.Path.Combine(txtFolder.Text, "LB\$AFS\FileBackupRestore")) = False Then Exit Sub

            'ロールバックするかの確認を出す
            If MessageBox.Show(Me, "指定されたバックアップ先に、以前のバックアップが存在します。" & vbNewLine & "バックアップ設定を行う前にリストアを行いますか？", "FileBackup 確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then Exit Sub

            'リストアを起動
            If System.IO.File.Exists(System.IO.Path.Combine(txtFolder.Text, "LB\$AFS\FileBackupRestore\FileBackupRestore.exe")) = False Then
                ' The folder exists but the restore program inside it does not, so the user is
                ' warned and the wizard continues without restoring.
                MessageBox.Show(Me, "AirBackRestoreの実行ファイルが存在しません。", "FileBackup 警告", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' The wizard is hidden while the restore program runs, so the two windows are never
            ' used at the same time.
            Me.Hide()

            Dim proFileBackupRestore As System.Diagnostics.Process
            Dim psi As New System.Diagnostics.ProcessStartInfo
            ' パスは FullName で書き直して渡す (Mono は起動の行の「\$」を「$」に読むため、区切りを「/」にする)
            psi.FileName = New System.IO.FileInfo(System.IO.Path.Combine(txtFolder.Text, "LB\$AFS\FileBackupRestore\FileBackupRestore.exe")).FullName
            '1は、通常使用されている事を表します。　その後の文字列がパスです。
            psi.Arguments = "1" & " " & """" & New System.IO.DirectoryInfo(System.IO.Path.Combine(txtFolder.Text, "LB\$AFS")).FullName & """"

            ' Process.Start launches the program with the two-part argument string built above.
            ' For the "D:\" example, the arguments are 1 "D:\LB\$AFS", with the quotes keeping a
            ' path that contains spaces in one piece.
            proFileBackupRestore = System.Diagnostics.Process.Start(psi)
            ' WaitForExit blocks this UI thread until the restore program closes, so the wizard
            ' carries on only after any restore has finished.
            proFileBackupRestore.WaitForExit()

        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        Finally
            ' Finally also runs on each early Exit Sub and on an exception, so Show is called even
            ' when the form was never hidden. It brings the wizard back after the restore program
            ' ends.
            Me.Show()
        End Try
    End Sub

#End Region

#Region "フォルダ指定の次へボタンのアクセス"
    ''' <summary>
    ''' フォルダ指定の次へボタンのアクセス
    ''' </summary>
    ''' <param name="ePage"></param>
    ''' <remarks></remarks>
    Private Sub ChangePicArrowPosition(ByVal ePage As enmPage)
        Try

            ' Stays 0 if ePage matches no case, which would move the arrow to the top of its
            ' container.
            Dim iPicArrowPosition As Integer
            ' All eleven step labels are cleared first, so that exactly one label, or none for an
            ' unknown page, is highlighted afterwards.
            lblProgress01.BackColor = Color.Transparent
            lblProgress02.BackColor = Color.Transparent
            lblProgress03.BackColor = Color.Transparent
            lblProgress04.BackColor = Color.Transparent
            lblProgress05.BackColor = Color.Transparent
            lblProgress06.BackColor = Color.Transparent
            lblProgress07.BackColor = Color.Transparent
            lblProgress08.BackColor = Color.Transparent
            lblProgress09.BackColor = Color.Transparent
            lblProgress10.BackColor = Color.Transparent
            lblProgress11.BackColor = Color.Transparent
            Select Case ePage
                ' Each case lines the arrow up with the step label for the page and paints that
                ' label white. For example, ManagePanel_03 puts picArrow.Top at lblProgress03.Top.
                Case enmPage.ManagePanel_01
                    iPicArrowPosition = lblProgress01.Top
                    lblProgress01.BackColor = Color.White
                Case enmPage.ManagePanel_02
                    iPicArrowPosition = lblProgress02.Top
                    lblProgress02.BackColor = Color.White
                Case enmPage.ManagePanel_03
                    iPicArrowPosition = lblProgress03.Top
                    lblProgress03.BackColor = Color.White
                Case enmPage.ManagePanel_04
                    iPicArrowPosition = lblProgress04.Top
                    lblProgress04.BackColor = Color.White
                Case enmPage.ManagePanel_05
                    iPicArrowPosition = lblProgress05.Top
                    lblProgress05.BackColor = Color.White
                Case enmPage.ManagePanel_06
                    iPicArrowPosition = lblProgress06.Top
                    lblProgress06.BackColor = Color.White
                Case enmPage.ManagePanel_07
                    iPicArrowPosition = lblProgress07.Top
                    lblProgress07.BackColor = Color.White
                Case enmPage.ManagePanel_08
                    iPicArrowPosition = lblProgress08.Top
                    lblProgress08.BackColor = Color.White
                Case enmPage.ManagePanel_09
                    iPicArrowPosition = lblProgress09.Top
                    lblProgress09.BackColor = Color.White
                Case enmPage.ManagePanel_10
                    iPicArrowPosition = lblProgress10.Top
                    lblProgress10.BackColor = Color.White
                Case enmPage.ManagePanel_11
                    iPicArrowPosition = lblProgress11.Top
                    lblProgress11.BackColor = Color.White
            End Select

            ' The arrow is moved once, after the switch, using the Top of the label that was
            ' chosen.
            picArrow.Top = iPicArrowPosition

        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub

#End Region

#Region "初期設定"
    ''' <summary>
    ''' フォルダ選択
    ''' </summary>
    ''' <remarks></remarks>

    Public Sub InitManagedPanel4(ByVal sing As CommonVB.SingletonDrives)
        Try

            ' The drive list is discarded and rebuilt from scratch, so drives that have since
            ' disappeared do not keep stale entries.
            _lstDrive = Nothing

            ' Layout is suspended while the controls are added, and the panel is scrolled back to
            ' its origin. That way the Top values set below count from the first row and not from
            ' a scrolled offset.
            PanelDrives.SuspendLayout()
            PanelDrives.AutoScrollPosition = New Point(0, 0)

            'コントロールが残存してる時
            If (Not _DispDriveInfo Is Nothing) AndAlso (_DispDriveInfo.Count > 0) Then
                ResetDispDriveControl()
            End If

            _DispDriveInfo = New List(Of DispDriveInfo.DispDriveInfo)
            Dim iIndex As Integer = 0
            ' Builds one text entry and one DispDriveInfo control per drive name, in the order
            ' SingletonDrives returns them, using iIndex as the shared position for both.
            For Each drivename As String In sing.DriveNames()

                Dim tmpDrive As New DriveInfo(drivename)


                ' The array grows by one slot for each drive while the existing entries are kept.
                ' After three drives its upper bound is 2.
                ReDim Preserve _lstDrive(iIndex)
                _lstDrive(iIndex) = drivename & ","

                ' Each entry has the form "name,flag", where the flag is "1" when DriveInfo
                ' reports the drive ready and "0" otherwise. For example, a ready drive "C:\"
                ' gives "C:\,1".
                If tmpDrive.IsReady = True Then
                    _lstDrive(iIndex) &= "1"
                Else
                    _lstDrive(iIndex) &= "0"
                End If

                'DispDriveInfoの生成
                Dim dispTempDrive As New DispDriveInfo.DispDriveInfo

                _DispDriveInfo.Add(dispTempDrive)
                ' The control stays hidden while it is added to the form and then re-parented into
                ' PanelDrives, so it is not drawn at a temporary position.
                _DispDriveInfo(iIndex).Visible = False
                Me.Controls.Add(_DispDriveInfo(iIndex))

                _DispDriveInfo(iIndex).Parent = PanelDrives
                _DispDriveInfo(iIndex).Left = 2
                ' Rows are stacked with an 8-pixel gap. With a control height of 40, index 2 is
                ' placed at (8 + 40) × 2 = 96.
                _DispDriveInfo(iIndex).Top = (8 + _DispDriveInfo(iIndex).Height) * iIndex
                ' The Tag keeps the row index as a string, for example "2", tying each control to
                ' the same slot in _lstDrive.
                _DispDriveInfo(iIndex).Tag = iIndex.ToString
                _DispDriveInfo(iIndex).SetDriveName = drivename
                _DispDriveInfo(iIndex).Visible = True

                iIndex += 1
            Next

            ' The first drive starts selected and its logical drive fills txtFolder. If DriveNames
            ' yields no names, indexing element 0 throws, and the error surfaces as an
            ' ApplicationException.
            _DispDriveInfo(0).Checked = True
            txtFolder.Text = _DispDriveInfo(0).GetLogicalDrive
            PanelDrives.ResumeLayout()

        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' ファイル選択を初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitManagedPanel5(ByVal treeViewSelect As TreeView, Optional ByVal isChecked As Boolean = False)
        Try

            ' The tree is emptied first, so each call lists the current shares only once.
            treeViewSelect.Nodes.Clear()

            Dim dicSharedDir As Dictionary(Of String, String)
            ' GetSharedResources returns a dictionary that is walked as share-name keys with
            ' folder-path values; only its Key and Value are used here.
            dicSharedDir = GetSharedResources(True)

            For Each stKey As KeyValuePair(Of String, String) In dicSharedDir
                ' Share names ending in "$" are skipped; on Windows these are hidden,
                ' administrative-style shares.
                If stKey.Key.EndsWith("$") = True Then Continue For
                ' A share is listed only when its folder path, with a trailing slash added, exists
                ' right now.
                If System.IO.Directory.Exists(CommonVB.CommonFunc.AddFolderSlash(stKey.Value.ToString)) = False Then Continue For
                treeViewSelect.Nodes.Add("共有<" & stKey.Key.ToString & ">")
                ' Each node shows "共有<name>" and keeps "0|name" in its Tag. For example, share
                ' "Docs" becomes text "共有<Docs>" with Tag "0|Docs". Every node uses image 0 and
                ' takes its check state from isChecked.
                treeViewSelect.Nodes(treeViewSelect.Nodes.Count - 1).Tag = "0" & "|" & stKey.Key.ToString
                treeViewSelect.Nodes(treeViewSelect.Nodes.Count - 1).ImageIndex = 0
                treeViewSelect.Nodes(treeViewSelect.Nodes.Count - 1).SelectedImageIndex = 0
                treeViewSelect.Nodes(treeViewSelect.Nodes.Count - 1).Checked = isChecked
            Next

        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub


#End Region

#Region "ページ移動の確認"
    ''' <summary>
    ''' ページの内容にかんしてチェックを行う
    ''' </summary>
    ''' <remarks></remarks>
    Private Function CheckPageContent(ByVal ePage As enmPage) As Boolean
        Try

            ' Returns False to keep the wizard on the current page after showing a message and
            ' focusing the field at fault. Pages without checks, and any unknown value, reach
            ' Return True.
            Select Case ePage

                Case enmPage.ManagePanel_01
                    'なにもすることがないのだ
                Case enmPage.ManagePanel_02
                    'なにもすることがないのだ
                Case enmPage.ManagePanel_03
                    'なにもすることがないのだ
                Case enmPage.ManagePanel_04
                    'フォルダの指定がない場合
                    For intCnt As Integer = 0 To _DispDriveInfo.Count - 1
                        ' The first checked drive control wins and is stored in _SelDrive. If none
                        ' is checked, _SelDrive keeps whatever it held before.
                        If _DispDriveInfo(intCnt).Checked = True Then
                            _SelDrive = _DispDriveInfo(intCnt).GetLogicalDrive
                            Exit For
                        End If
                    Next

                    ' A blank backup folder is filled from the selected drive before validating,
                    ' so the user can choose a drive without typing a path.
                    If txtFolder.Text.Trim = "" Then
                        txtFolder.Text = _SelDrive
                    End If

                    If txtFolder.Text.Trim = "" Then
                        btnRefer.Focus()
                        MessageBox.Show(Me, "バックアップ先の指定がありません。", "FileBackup 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If

                    ' The folder is checked with a trailing slash added, and it must already
                    ' exist; this page does not create it.
                    If System.IO.Directory.Exists(CommonVB.CommonFunc.AddFolderSlash(txtFolder.Text)) = False Then
                        btnRefer.Focus()
                        MessageBox.Show(Me, "バックアップ先が存在しません。", "FileBackup 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If

                Case enmPage.ManagePanel_05
                    ' At least one share must be ticked, as judged by CheckNodeChecked, before
                    ' leaving the selection page.
                    If CheckNodeChecked(TreeViewSelect) = False Then
                        MessageBox.Show(Me, "選択がされていません。", "FileBackup 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        TreeViewSelect.Focus()
                        Return False
                    End If

                    '高度設定でもない場合
                    If _isModeNorm = False Then
                        'ここで一度最後の情報を更新しておく
                        SetLastInfo()
                    End If
                Case enmPage.ManagePanel_06 'パスワード指定
                    ' No password is needed when rdbEncryption1 is chosen. Otherwise the
                    ' passphrase must be non-empty, re-entered and identical, and each failure
                    ' focuses the box to correct.
                    If rdbEncryption1.Checked = True Then
                        'なにもすることがないのだ
                    Else
                        If txtPassphrase.Text = "" Then
                            MessageBox.Show(Me, "パスワード入力がありません。", "FileBackup 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            txtPassphrase.Focus()
                            Return False
                        End If

                        If txtPassphrase.Text <> "" And txtReEnter.Text = "" Then
                            MessageBox.Show(Me, "パスワード確認用の入力がありません。", "FileBackup 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            txtReEnter.Focus()
                            Return False
                        End If

                        ' The comparison is exact and case-sensitive, so "Abc" and "abc" fail this
                        ' check.
                        If txtPassphrase.Text <> txtReEnter.Text Then
                            MessageBox.Show(Me, "パスワード確認用の入力が一致しません。", "FileBackup 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            txtReEnter.Focus()
                            Return False
                        End If
                    End If

                Case enmPage.ManagePanel_07
                    'なにもすることがないのだ
                Case enmPage.ManagePanel_08
                    ' The security password follows the same three checks as the passphrase, but
                    ' only when rdbUsePass1 is not chosen.
                    If rdbUsePass1.Checked = True Then
                        'なにもすることがないのだ
                    Else
                        If txtNewPassword.Text = "" Then
                            MessageBox.Show(Me, "セキュリティパスワード入力がありません。", "FileBackup 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            txtNewPassword.Focus()
                            Return False
                        End If

                        If txtNewPassword.Text <> "" And txtNewPasswordR.Text = "" Then
                            MessageBox.Show(Me, "セキュリティパスワード確認用の入力がありません。", "FileBackup 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            txtNewPasswordR.Focus()
                            Return False
                        End If

                        If txtNewPassword.Text <> txtNewPasswordR.Text Then
                            MessageBox.Show(Me, "セキュリティパスワード確認用の入力が一致しません。", "FileBackup 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            txtNewPasswordR.Focus()
                            Return False
                        End If
                    End If

                    ' Choosing a specific account, rdbUseAccount2, also needs _isSettedAccount to
                    ' be True, which the check treats as a successful login test.
                    If rdbUseAccount2.Checked = True Then
                        If _isSettedAccount = False Then
                            MessageBox.Show(Me, "ログインテストが成功していません。", "FileBackup 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            txtAccountName.Focus()
                            Return False
                        End If
                    End If

                ' With mail unused, panel 9 is the last page before 11, so the summary is filled
                ' here.
                Case enmPage.ManagePanel_09
                    'メールを使わない場合
                    If _isNouseMail = True Then
                        SetLastInfo()
                    End If

                ' With mail in use, panel 10 comes before 11. Between this case and the one for
                ' panel 9, SetLastInfo runs exactly once on the full route, on whichever page
                ' leads to 11.
                Case enmPage.ManagePanel_10 'メール項目の中でも高度設定している場合の動作
                    'メールを使う場合
                    If _isNouseMail = False Then
                        SetLastInfo()
                    End If

                Case enmPage.ManagePanel_11
                    'なにもすることがないのだ
            End Select
            ' Also reached by ManagePanel_11 and by any page without checks, so these never block
            ' navigation.
            Return True
        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' 最終設定情報を追加する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetLastInfo()
        Try

            ' Copies the current wizard choices into the summary labels on panel 11. It must run
            ' after the last input page, which is why CheckPageContent calls it when leaving panel
            ' 5, 9 or 10.
            lblDispL1.Text = txtFolder.Text

            ' The save list is rebuilt from the ticked top-level share nodes only; unticked shares
            ' are left out.
            listBoxSave.Items.Clear()
            For Each objNode As TreeNode In TreeViewSelect.Nodes
                If objNode.Checked = False Then Continue For
                listBoxSave.Items.Add(objNode.Text)
            Next

            ' On the short route, labels 3–10 get fixed texts for settings those pages never asked
            ' about. On the full route, each label takes its text from the control the user set.
            Select Case _isModeNorm
                '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
                Case False
                    '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
                    lblDispL3.Text = "圧縮しない"
                    lblDispL4.Text = "暗号化しない"
                    lblDispL5.Text = "保存する(3世代)"
                    lblDispL6.Text = "バックアップ先からは削除しない"
                    lblDispL7.Text = "セキュリティパスワードを設定しない"
                    lblDispL8.Text = "ローカルシステムアカウントにて実行"
                    lblDispL9.Text = "バックアップの成功/失敗を記録"
                    lblDispL10.Text = "レポートを送信しない"
                    '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
                Case True
                    '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
                    Select Case True
                        ' Select Case True picks the first radio button that is checked. If none
                        ' in a group is checked, the label keeps its previous text.
                        Case rdbCompression1.Checked
                            lblDispL3.Text = rdbCompression1.Text
                        Case rdbCompression2.Checked
                            lblDispL3.Text = rdbCompression2.Text
                    End Select

                    Select Case True
                        Case rdbEncryption1.Checked
                            lblDispL4.Text = rdbEncryption1.Text
                        Case rdbEncryption2.Checked
                            lblDispL4.Text = rdbEncryption2.Text
                    End Select

                    ' SelectedItem.ToString throws when nothing is selected in cmbGeneration, and
                    ' the error surfaces as an ApplicationException.
                    lblDispL5.Text = cmbGeneration.SelectedItem.ToString
                    ' Only index 1 appends a count. For example, a numUpDwGeneration value of 5
                    ' adds " (5世代)" to the selected item's text.
                    If cmbGeneration.SelectedIndex = 1 Then lblDispL5.Text &= " (" & Convert.ToInt32(numUpDwGeneration.Value).ToString & "世代)"

                    lblDispL6.Text = cmbDelMethod.SelectedItem.ToString

                    Select Case True
                        Case rdbUsePass1.Checked
                            lblDispL7.Text = rdbUsePass1.Text
                        Case rdbUsePass2.Checked
                            lblDispL7.Text = rdbUsePass2.Text
                    End Select

                    Select Case True
                        Case rdbUseAccount1.Checked
                            lblDispL8.Text = "ローカルシステムアカウントにて実行"
                        Case rdbUseAccount2.Checked
                            ' For a specific account, the summary shows the name typed in
                            ' txtAccountName followed by the fixed suffix.
                            lblDispL8.Text = txtAccountName.Text & "アカウントにて実行"
                    End Select

                    ' TrackBarLv values 0–3 map to log levels from recording nothing to recording
                    ' everything. Any other value leaves the label unchanged.
                    Select Case TrackBarLv.Value
                        Case 0
                            lblDispL9.Text = "何も記録しない"
                        Case 1
                            lblDispL9.Text = "バックアップの失敗のみ記録"
                        Case 2
                            lblDispL9.Text = "バックアップの成功/失敗を記録"
                        Case 3
                            lblDispL9.Text = "すべての情報を記録"
                    End Select

                    ' Only the first checked report option is shown. The short route above always
                    ' shows "レポートを送信しない" (no reports).
                    Select Case True
                        Case rdbReport1.Checked
                            lblDispL10.Text = "毎日レポートを送信"
                        Case rdbReport2.Checked
                            lblDispL10.Text = "異常があった日のみレポート送信"
                        Case rdbReport3.Checked
                            lblDispL10.Text = "レポートを送信しない"
                    End Select
                    '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
            End Select
            '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
        Catch ex As Exception
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub
#End Region

End Class 'frmFirstTime

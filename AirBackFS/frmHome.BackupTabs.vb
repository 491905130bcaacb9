' Builds, removes, checks and collects backup-destination tabs in the main form. Each destination
' is a tab page in TabBackup that holds one SettingBackup control. Removing a tab moves it into
' the hidden _tabDelete collection, and choosing that same destination again brings the tab back
' instead of creating a new one. Before a backup, CheckBackupSettings validates every tab and
' rebuilds the main and per-destination settings from the controls. The two list helpers add
' "type|0|path" entries to a caller's check list. Every method rethrows any error as an
' ApplicationException whose message begins with the method name, such as
' "AddNewTabForBackup:<original message>".
Option Explicit On

Imports ReadWriteSettingFiles.ReadWriteSettingFiles
Imports SettingBackup.SettingBackup
Imports SettingRestore.SettingRestore
Imports System.IO
Imports AccessLog.AccessLog
Imports Microsoft.Win32
Imports System.Management
Imports CommonVB.CommonFunc
Imports System.Runtime.InteropServices.Marshal
Imports CommunicateAgent

Partial Public Class frmHome
    Inherits System.Windows.Forms.Form

#Region "Global variable"
#End Region

#Region "Backup Function(s)"

    '--------------------------------------------------------------------------------
    '　機能：設定タブ追加(復旧後)
    '
    '　引数：ByRef SettingMainForBk As typSettingMain            : IN/OUT バックアップ設定(メイン)
    '　　　：ByRef SettingsSeparateForBk() As typSeparateSettings: IN/OUT バックアップ設定(分割)
    '
    '　戻値：True:正常終了、False:異常終了
    '--------------------------------------------------------------------------------
    Private Function AddNewTabForBackup(ByRef SettingMainForBk As typSettingMain, _
                                        ByRef SettingsSeparateForBk() As typSeparateSettings) As Boolean
        ' Returns False when nothing is chosen or the destination already has a tab. Otherwise it
        ' either revives a deleted tab, leaving the settings arrays as they were, or appends a new
        ' settings entry and a new tab.
        Try
            ' Cleared first so that a value left from an earlier call cannot be read as a new
            ' choice; after the dialog, an empty value means nothing was chosen.
            _selectedDrive = ""

            _frmSelectNewDrive = New dlgSelectNewDrive
            _frmSelectNewDrive.ShowDialog(Me)
            _frmSelectNewDrive.Dispose()

            If _selectedDrive = "" Then
                Return False
            End If

            ' The drive type comes from the root of the chosen path, so a subfolder such as
            ' "Z:\data" is judged by "Z:\".
            Dim di As DriveInfo = New DriveInfo(Path.GetPathRoot(_selectedDrive))
            Dim strSelectFolder As String = _selectedDrive
            If di.DriveType = DriveType.Network Then
                ' For a network drive, the mapped root is swapped for its network path and the
                ' rest of the path is kept. For "Z:\data", the UNC form of "Z:\" is joined to
                ' "data", so tab titles show network paths rather than drive letters.
                strSelectFolder = ChangeLogicalDriveToUNC(di.Name) & _selectedDrive.Replace(di.Name, "")
            End If

            For nLoop = 0 To TabBackup.TabCount - 1
                ' The comparison ignores case, so "D:\Backup" and "d:\backup" count as the same
                ' destination.
                If TabBackup.TabPages.Item(nLoop).Text.ToLower = strSelectFolder.ToLower Then
                    MessageBox.Show(Me, "指定されたドライブ、もしくはフォルダはすでに使用されています。" & vbCrLf & _
                                        "別のドライブまたはフォルダを選択してください。", _
                                        "FileBackup 注意", _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Exclamation)
                    Return False
                End If
            Next

            '復旧作業確認
            CheckBeforeRestore(strSelectFolder)

            Dim settingBackupNew As SettingBackup.SettingBackup = New SettingBackup.SettingBackup

            'タブに追加される分割ファイル情報の作成
            Dim SeparateFileForBk As typSeparateFile = Nothing
            SeparateFileForBk.Initialize()
            SeparateFileForBk.BackupToFolder = _selectedDrive
            '削除時と同じ分割ファイル名を付与
            SeparateFileForBk.FileName = DispDriveInfo.DispDriveInfo.GetSerialNumber(Path.GetPathRoot(_selectedDrive)) & "_" & Now.ToString("yyyyMMddHHmmss") & ".cfg"

            Dim ParentfolderName As String = ChangeLogicalDriveToUNC(_selectedDrive)
            '追加されたタブが削除されている場合、既存の削除されているタブと置き換える
            For iLoop = 0 To _tabDelete.TabPages.Count - 1
                ' Deleted tabs are matched on the network form of the full chosen path, without
                ' regard to case.
                If _tabDelete.TabPages.Item(iLoop).Text.ToLower = ParentfolderName.ToLower Then
                    ' Adding the page to TabBackup takes it out of _tabDelete, because a WinForms
                    ' control has only one parent; the method returns right after, so the loop
                    ' never goes on over the changed collection.
                    TabBackup.TabPages.Add(_tabDelete.TabPages.Item(iLoop))
                    TabBackup.SelectedTab = TabBackup.TabPages.Item(TabBackup.TabPages.Count - 1)
                    For Each ctl As Control In TabBackup.SelectedTab.Controls
                        If ctl.GetType.ToString = "SettingBackup.SettingBackup" Then
                            ' Only the first SettingBackup control on the revived page is reset;
                            ' the Exit For skips any others.
                            DirectCast(ctl, SettingBackup.SettingBackup).DelSettings()
                            Exit For
                        End If
                    Next
                    Return True
                End If
            Next

            '追加されたタブが削除されていない場合、設定を初期化してタブを追加する
            '設定バックアップ情報引数のサイズやり直し
            If SettingsSeparateForBk Is Nothing OrElse SettingsSeparateForBk.Length = 0 Then
                ' An empty or missing array gets exactly one slot.
                ReDim SettingsSeparateForBk(0)
            Else
                ' Grows the array by one and keeps the old entries: an array of length 2 becomes
                ' length 3, and the new entry sits at index 2, the last slot.
                ReDim Preserve SettingsSeparateForBk(SettingsSeparateForBk.Length)
            End If

            '設定バックアップ情報引数の初期化
            SettingsSeparateForBk(SettingsSeparateForBk.Length - 1).Initialize()
            ' The new settings entry takes the .cfg name built above.
            SettingsSeparateForBk(SettingsSeparateForBk.Length - 1).FileName = SeparateFileForBk.FileName


            Dim newTabPageForBackup As TabPage = New TabPage(strSelectFolder)

            '設定タブの初期化
            settingBackupNew = New SettingBackup.SettingBackup
            ' The new control is given the last slot of the array, the one just added, along with
            ' the form-wide settings.
            settingBackupNew.Init(_SetPath, _selectedDrive, _
                               SettingMainForBk, SettingsSeparateForBk(SettingsSeparateForBk.Length - 1), _
                               _AccessLog, True, _backupSpeed, _autoCompleter, _
                               _timeStampFAT, _driveLetter)    'ﾄﾞﾗｲﾌﾞ対応 CHANGE 20120112
            ' Setting Parent places the control on the new page at offset (5,5) before the page is
            ' added to TabBackup.
            settingBackupNew.Parent = newTabPageForBackup
            settingBackupNew.Left = 5
            settingBackupNew.Top = 5

            '設定タブの追加
            TabBackup.TabPages.Add(newTabPageForBackup)
            TabBackup.SelectedTab = newTabPageForBackup

            Return True
        Catch ex As Exception
            ' Only the method name and message are kept; the original exception type and stack
            ' trace are dropped.
            Throw New System.ApplicationException(Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Function

    '--------------------------------------------------------------------------------
    '機能：指定したフォルダに以前のバックアップの FileBackupRestore があれば、先にリストアするか尋ね、はいなら FileBackupRestore.exe を起動して終了を待つ
    '引数：復旧先のパス
    '戻値：無し
    '--------------------------------------------------------------------------------
    Private Sub CheckBeforeRestore(ByVal setToPath As String)
        ' Does nothing unless the destination holds a LB\$AFS\FileBackupRestore folder and the
        ' user answers Yes.
        Try
            ' Combine keeps the relative part, so "E:\" gives "E:\LB\$AFS\FileBackupRestore".
            If Directory.Exists(Path.Combine(setToPath, "LB\$AFS\FileBackupRestore")) = False Then Exit Sub
            ' The second button (No) is the default, so pressing Enter skips the restore.
            If MessageBox.Show(Me, "指定されたバックアップ先に、以前のバックアップが存在します。" & vbCrLf & _
                                    "バックアップ設定を行う前にリストアを行いますか？", _
"FileBackup 確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2 _
            ) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            ' The folder can exist without the executable; the user is warned and setup goes on
            ' without a restore.
            If File.Exists(Path.Combine(setToPath, "LB\$AFS\FileBackupRestore\FileBackupRestore.exe")) = False Then
                MessageBox.Show(Me, _
                                "AirBackRestoreの実行ファイルが存在しません。", _
                                "FileBackup 警告", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
                Exit Sub
            End If



            ' The form is hidden while the restore tool runs.
            Me.Hide()
            Dim psi As ProcessStartInfo = New ProcessStartInfo()
            ' パスは FullName で書き直して渡す (Mono は起動の行の「\$」を「$」に読むため、区切りを「/」にする)
            psi.FileName = New FileInfo(Path.Combine(setToPath, "LB\$AFS\FileBackupRestore\FileBackupRestore.exe")).FullName
            ' The tool is given "1" and then the quoted full path of the LB\$AFS folder, quoted so
            ' that spaces in the path stay in one argument.
            psi.Arguments = "1 " + """" + New DirectoryInfo(Path.Combine(setToPath, "LB\$AFS")).FullName + """"
            Using proc As Process = Process.Start(psi)
                ' Blocks the UI thread until the tool exits.
                proc.WaitForExit()
            End Using

        Catch ex As Exception
            Throw New System.ApplicationException(Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        Finally
            ' Finally runs on every exit, including the early Exit Sub lines, so Show is also
            ' called when the form was never hidden.
            Me.Show()
        End Try
    End Sub

    '--------------------------------------------------------------------------------
    '　機能：論理ドライブに対応するネットワーク上のパスを返す
    '
    '　引数：Byval logicalDrive As String    : IN 論理ドライブ
    '
    '　戻値：String:ネットワーク上のパス
    '--------------------------------------------------------------------------------
    Private Function ChangeLogicalDriveToUNC(ByVal logicalDrive As String) As String
        ' Takes a drive root such as "Z:\"; other local paths come back unchanged.
        Dim di As DriveInfo = New DriveInfo(logicalDrive)
        Dim uncPath As String = ""

        If di.DriveType = DriveType.Network Then
            ' GetUNCPath fills uncPath through its second argument, and that value is returned as
            ' is.
            GetUNCPath(logicalDrive, uncPath)
            Return uncPath
        Else
            Return logicalDrive
        End If
    End Function

#End Region

#Region "BackupTab Function(s)"

    '--------------------------------------------------------------------------------
    '　機能：設定タブ削除(復旧後)
    '
    '　引数：ByRef SettingMainForBk As typSettingMain            : IN/OUT バックアップ設定(メイン)
    '　　　：ByRef SettingsSeparateForBk() As typSeparateSettings: IN/OUT バックアップ設定(分割)
    '
    '　戻値：True:正常終了、False:異常終了
    '--------------------------------------------------------------------------------
    Private Function DelNewTabForBackup(ByRef SettingMainForBk As typSettingMain, _
                                        ByRef SettingsSeparateForBk() As typSeparateSettings) As Boolean
        ' Returns True both when there is nothing to delete and when the control refuses the
        ' delete; only ActionDelete returning True moves the tab.
        Try
            '設定タブが無い場合メッセージを表示し、処理を抜ける
            If TabBackup.TabPages.Count = 0 Then
                MessageBox.Show(Me, "削除できる設定がありません。", "FileBackup 情報", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return True
            End If

            ' Stays -1 when no deleted tab has the same title.
            Dim SelectedTabIndex As Integer = -1

            '選択しているタブを削除タブに移動する
            For Each ctl As Control In TabBackup.SelectedTab.Controls
                ' Only a SettingBackup control can make the selected tab removable.
                If ctl.GetType.ToString = "SettingBackup.SettingBackup" Then
                    '削除可能な設定タブの場合、削除タブへ追加する
                    If DirectCast(ctl, SettingBackup.SettingBackup).ActionDelete() Then
                        For Each page As TabPage In _tabDelete.TabPages
                            page.Select()
                            ' If several deleted tabs share the title, the last match wins.
                            If page.Text.ToLower = TabBackup.SelectedTab.Text.ToLower Then
                                ' The index is read with IndexOf on the matching page, not
                                ' from a loop counter.
                                SelectedTabIndex = _tabDelete.TabPages.IndexOf(page)
                            End If
                        Next

                        If SelectedTabIndex >= 0 Then
                            ' Drops the older deleted tab with the same title, so _tabDelete keeps
                            ' one entry per destination.
                            _tabDelete.TabPages.RemoveAt(SelectedTabIndex)
                        End If

                        ' Adding the selected page to _tabDelete takes it out of TabBackup; Exit
                        ' For then stops the loop over the moved page's controls.
                        _tabDelete.TabPages.Add(TabBackup.SelectedTab)
                        Exit For
                    End If
                End If
            Next

            Return True

        Catch ex As Exception
            Throw New System.ApplicationException(Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Function

#End Region

#Region "CheckBeforeBackup Function(s)"

    '--------------------------------------------------------------------------------
    '　機能：バックアップ設定確認
    '
    '　引数：ByRef SettingMain As typSettingMain	        : IN/OUT バックアップ設定(メイン)
    '　　　：ByRef SettingsSeparate() As typSeparateSettings: IN/OUT バックアップ設定(分割)
    '
    '　戻値：True:正常終了、False:異常終了
    '--------------------------------------------------------------------------------
    Private Function CheckBackupSettings(ByRef SettingMain As typSettingMain, _
                                         ByRef SettingsSeparate() As typSeparateSettings _
                                         ) As Boolean
        ' Two passes over the tabs. The first validates each SettingBackup control and counts
        ' them, and the second rebuilds SettingMain.tSeparateFile and SettingsSeparate in the same
        ' tab order, so index n in both refers to the same tab.
        Try
            '--------------------------------------------------------------------------------
            'バックアップ設定画面数の取得
            '--------------------------------------------------------------------------------
            Dim maxForm As Integer = 0
            For Each PageForCheck As TabPage In TabBackup.TabPages
                For Each ctl As Control In PageForCheck.Controls
                    If ctl.GetType.ToString = "SettingBackup.SettingBackup" Then
                        Dim Separatesetting As typSeparateSettings = DirectCast(ctl, SettingBackup.SettingBackup).GetSeparateSettings
                        ' On the first invalid tab, that tab is selected for the user and the
                        ' check stops, leaving the output settings untouched.
                        If CheckPassphraseAndSchedule(Separatesetting) = False Then
                            TabBackup.SelectedTab = PageForCheck
                            Return False
                        End If
                        '-----
                        'BEGIN ADD プログラム動作設定 2009/02/16
                        'バックアップ前処理・後処理設定が存在する場合、プログラムパスが有効か確認
                        '-----
                        For idx As Integer = 0 To Separatesetting.tSetting.Count - 1
                            ' Only entries of the U2_VaultBackup kind have their script paths
                            ' checked; blank paths are skipped.
                            If Separatesetting.tSetting(idx).BackupKindFolder = enmBackupKindFolder.U2_VaultBackup Then
                                If Separatesetting.tSetting(idx).ScriptBefore.Trim <> "" Then
                                    '前処理ファイル存在チェック
                                    If File.Exists(Separatesetting.tSetting(idx).ScriptBefore.Trim) = False Then
                                        MessageBox.Show(Me, "バックアップ前の処理プログラムが存在しません。" & vbCrLf & "確認してください。", "FileBackup 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        '存在しない場合は中止
                                        TabBackup.SelectedTab = PageForCheck
                                        Return False
                                    End If
                                End If
                                If Separatesetting.tSetting(idx).ScriptAfter.Trim <> "" Then
                                    '後処理ファイル存在チェック
                                    If File.Exists(Separatesetting.tSetting(idx).ScriptAfter.Trim) = False Then
                                        MessageBox.Show(Me, "バックアップ後の処理プログラムが存在しません。" & vbCrLf & "確認してください。", "FileBackup 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        '存在しない場合は中止
                                        TabBackup.SelectedTab = PageForCheck
                                        Return False
                                    End If
                                End If

                            End If
                        Next
                        '-----
                        'END ADD プログラム動作設定 2009/02/16
                        '-----
                        maxForm += 1
                    End If
                Next
            Next

            '--------------------------------------------------------------------------------
            'バックアップ設定情報の初期化
            '--------------------------------------------------------------------------------
            '初期化
            SettingMain.tSeparateFile.Clear()
            Dim maxSetting As Integer = 0
            Dim SeparateFile As typSeparateFile = Nothing
            Dim oneSetting As typSeparateSettings = New typSeparateSettings
            oneSetting.Initialize()
            ' Sized to the count from the first pass; a count of 0 gives ReDim
            ' SettingsSeparate(-1), an empty array.
            ReDim SettingsSeparate(maxForm - 1)

            For Each PageForCheck As TabPage In TabBackup.TabPages
                For Each ctl As Control In PageForCheck.Controls
                    If ctl.GetType.ToString = "SettingBackup.SettingBackup" Then
                        'バックアップ設定の取得
                        Dim Separatesetting As typSeparateSettings = DirectCast(ctl, SettingBackup.SettingBackup).GetSeparateSettings
                        ' The tab's settings are copied and their entry list is cleared, so only
                        ' the filtered entries below are written.
                        oneSetting = Separatesetting.CloneCopy  'タブのバックアップ設定をコピー
                        oneSetting.tSetting.Clear()

                        SeparateFile.Initialize()
                        ' The tab title becomes the destination folder, so network destinations
                        ' are stored in UNC form.
                        SeparateFile.BackupToFolder = PageForCheck.Text
                        SeparateFile.FileName = Separatesetting.FileName
                        SettingMain.tSeparateFile.Add(SeparateFile)

                        '有効、もしくはバックアップ設定情報が行削除のときのみ書き込み対象
                        For iLoop = 0 To Separatesetting.tSetting.Count - 1
                            Dim oneSet As typSetting = New typSetting
                            ' Only entries marked DELETE or Active are kept; any other mode is
                            ' left out of the output.
                            If Separatesetting.tSetting(iLoop).DoAct = enmActMode.DELETE _
                            Or Separatesetting.tSetting(iLoop).DoAct = enmActMode.Active Then

                                oneSet = Separatesetting.tSetting(iLoop).CloneCopy
                                If oneSet.keyLog = "" Then
                                    '設定キーが未採番の場合、採番し、カレントバックアップ設定にも採番する
                                    oneSet.keyLog = Separatesetting.GetMaxKey(oneSet)
                                    Separatesetting.tSetting(iLoop) = oneSet.CloneCopy
                                End If

                                oneSetting.AddSetting(oneSet)
                            End If

                        Next

                        ' maxSetting counts only settings controls, so the index matches the entry
                        ' just added to tSeparateFile.
                        SettingsSeparate(maxSetting) = oneSetting.CloneCopy
                        maxSetting += 1
                    End If
                Next
            Next

            '復旧後にデジコンやりネットワークドライブにある場合を考慮する
            Dim UnInstallFolder As List(Of String) = New List(Of String)
            For lCount As Integer = 0 To SettingMain.tSeparateFile.Count - 1
                ' A path such as "\\srv\share\dir" splits on "\" into "", "", "srv", "share" and
                ' "dir"; only paths with more than two parts have their existence checked.
                If SettingMain.tSeparateFile(lCount).BackupToFolder.StartsWith("\\") Then    'ネットワークドライブの場合
                    Dim strBackupFolderArr() As String = Split(SettingMain.tSeparateFile(lCount).BackupToFolder, "\")
                    If strBackupFolderArr IsNot Nothing AndAlso strBackupFolderArr.Length > 2 Then
                        If Directory.Exists(AddFolderSlash(SettingMain.tSeparateFile(lCount).BackupToFolder)) = False Then
                            UnInstallFolder.Add(SettingMain.tSeparateFile(lCount).BackupToFolder)
                        End If
                    End If
                Else
                    If Directory.Exists(AddFolderSlash(SettingMain.tSeparateFile(lCount).BackupToFolder)) = False Then
                        UnInstallFolder.Add(SettingMain.tSeparateFile(lCount).BackupToFolder)
                    End If
                End If
            Next

            ' When every destination exists, the method returns True without showing a dialog.
            If UnInstallFolder.Count = 0 Then Return True

            Using frm As dlgNotInstallMedia = New dlgNotInstallMedia
                frm.SetNotInstall = UnInstallFolder
                ' The missing destinations are listed, and OK lets the backup go on in spite of
                ' them.
                If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Return True
                Else
                    Return False
                End If
            End Using

        Catch ex As Exception
            Throw New System.ApplicationException(Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Function

    '--------------------------------------------------------------------------------
    '　機能：バックアップ設定で防止圧縮・暗号化がサブフォルダのリストに含まれていないか確認
    '
    '　引数：リストアチェックの主処理において確認するリストのコレクション
    '
    '　戻値：True:正常終了、False:異常終了
    '--------------------------------------------------------------------------------
    Private Function CheckChangedCompressAndEncrypt(ByRef listCheck As List(Of String)) As Boolean
        ' Adds one entry per difference reported by any settings control and always returns True
        ' unless an error is thrown.
        Try
            For Each PageForCheck As TabPage In TabBackup.TabPages
                For Each ctl As Control In PageForCheck.Controls
                    If ctl.GetType.ToString <> "SettingBackup.SettingBackup" Then Continue For

                    Dim list As List(Of String) = DirectCast(ctl, SettingBackup.SettingBackup).GetDiffListCompressAndEncrypt()
                    If list.Count <= 0 Then Continue For

                    For iLoop = 0 To list.Count - 1
                        ' Each difference is split on "|" and fields 1 and 2 are read, so each
                        ' must have at least three fields.
                        Dim diff() As String = list(iLoop).Split("|"c)

                        '差分の示す機器種別
                        Dim ResourceType As enmRX77SourceType = GetDriveKind(diff(2))

                        '差分の示す機器種別の共有名
                        Dim strTargetBase As String = GetTargetBase(ResourceType, diff(1))
                        ' Entries take the form "<type name>|0|<share base>", the same layout
                        ' CheckDeleteTabAndAddTab uses.
                        listCheck.Add(ResourceType.ToString & "|" & 0 & "|" & strTargetBase)
                    Next
                Next
            Next
            Return True
        Catch ex As Exception
            Throw New System.ApplicationException(Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Function

    '--------------------------------------------------------------------------------
    '　機能：バックアップ設定で指定しているバックアップ先で削除タブに入っているものをサブフォルダのリストに含める
    '
    '　引数：リストアチェックの主処理において確認するリストのコレクション
    '
    '　戻値：True:正常終了、False:異常終了
    '--------------------------------------------------------------------------------
    Private Function CheckDeleteTabAndAddTab(ByRef listCheck As List(Of String)) As Boolean
        ' Looks for destinations that are both active and in the deleted collection, comparing
        ' titles without case.
        Try
            For Each backupPage As TabPage In TabBackup.TabPages
                For Each tabDelete As TabPage In _tabDelete.TabPages
                    If backupPage.Text.ToLower = tabDelete.Text.ToLower Then
                        ' For "D:\Backup" this adds "ResourceTypeFolder|0|d:\backup\LB"; the path
                        ' is lowercased before "LB" is joined on.
                        listCheck.Add(enmRX77SourceType.ResourceTypeFolder.ToString & "|" & 0 & "|" & Path.Combine(backupPage.Text.ToLower, "LB"))
                    End If
                Next
            Next
            ' Returns True unless an error is thrown; matches only add entries to listCheck.
            Return True

        Catch ex As Exception
            Throw New System.ApplicationException(Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Function

#End Region

End Class

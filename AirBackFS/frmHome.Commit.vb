' Commits edited backup settings for the form and checks them before they are saved.
' CommitBackupSettings carries each folder's existing index from the before-edit settings into the
' edited ones and gives new folders fresh indexes. It then folds the settings of deleted tabs back
' in, with every action set to System, writes per-folder media settings under "LB\$AFS", and
' finally writes the main settings file. CheckPassphraseAndSchedule validates one folder's
' settings set, and the SetLKey handler rewrites every folder's media settings after a licence key
' arrives.
Imports System.IO
Imports CommonVB.CommonFunc
Imports ReadWriteSettingFiles.ReadWriteSettingFiles
Imports SettingBackup.SettingBackup

Partial Public Class frmHome
    Inherits System.Windows.Forms.Form

#Region "Class variable"
    ''' <summary>
    ''' Holds the index and backup folder of one before-edit folder entry, so the index can be
    ''' reused for the same folder after editing.
    ''' </summary>
    Private Structure typInfoSeparate
        Public index As Integer
        Public backupPath As String
    End Structure
#End Region    '//Class variable

#Region "Enum"
    Private Enum enmScrMode
        OtherMode = 0
        BackupMode = 1
        OptionMode1 = 2
        OptionMode2 = 3
        OptionMode3 = 4
    End Enum

#End Region    '//Enum

#Region "Method"
#Region "コミット"

    ''' <summary>
    ''' SettingMainAf and SettingsSeparate are ByRef because indexes, reject folders and deleted-tab
    ''' entries are added to them here. Returns False only when a media write fails, and wraps any
    ''' exception in an ApplicationException whose message starts with the method name.
    ''' </summary>
    Private Function CommitBackupSettings(ByVal SettingMainBf As typSettingMain, _
                                            ByRef SettingMainAf As typSettingMain, _
                                            ByRef SettingsSeparate As typSeparateSettings()) As Boolean
        Try

            ' If there are no before-edit entries this is a zero-length array, so the matching
            ' loop below never runs.
            Dim aAryInfoSeparate(SettingMainBf.tSeparateFile.Count - 1) As typInfoSeparate
            For i As Integer = 0 To SettingMainBf.tSeparateFile.Count - 1
                aAryInfoSeparate(i).index = SettingMainBf.tSeparateFile(i).index
                aAryInfoSeparate(i).backupPath = SettingMainBf.tSeparateFile(i).BackupToFolder
            Next

            Dim intIndex As Integer = SettingMainBf.GetMaxIndex()
            Dim intNewIndexSeq As Integer
            For i As Integer = 0 To SettingMainAf.tSeparateFile.Count - 1
                For j As Integer = 0 To aAryInfoSeparate.Length - 1
                    ' The path match ignores case only, so "D:\Bk" and "D:\Bk\" count as different
                    ' folders. If several old entries match, the last one's index wins.
                    If SettingMainAf.tSeparateFile(i).BackupToFolder.ToLower = aAryInfoSeparate(j).backupPath.ToLower Then
                        Dim objSetting1 As typSeparateFile = SettingMainAf.tSeparateFile(i).CloneCopy
                        objSetting1.index = aAryInfoSeparate(j).index
                        SettingMainAf.tSeparateFile(i) = objSetting1.CloneCopy
                    End If
                Next
            Next

            ' Entries still at index 0 had no matching old folder. If GetMaxIndex returns 5, the
            ' first two such entries get 5 and 6.
            intNewIndexSeq = 0
            For i As Integer = 0 To SettingMainAf.tSeparateFile.Count - 1
                If SettingMainAf.tSeparateFile(i).index = 0 Then
                    Dim objSetting1 As typSeparateFile = SettingMainAf.tSeparateFile(i).CloneCopy
                    objSetting1.index = intIndex + intNewIndexSeq
                    intNewIndexSeq = intNewIndexSeq + 1
                    SettingMainAf.tSeparateFile(i) = objSetting1.CloneCopy
                End If

                ' Both branches give the same result. "D:\Bk\" and "D:\Bk" both produce
                ' "D:\Bk\LB".
                If SettingMainAf.tSeparateFile(i).BackupToFolder.EndsWith("\") Then
                    SettingMainAf.AddRejectFolder(SettingMainAf.tSeparateFile(i).BackupToFolder & "LB")
                Else
                    SettingMainAf.AddRejectFolder(SettingMainAf.tSeparateFile(i).BackupToFolder & "\LB")
                End If
            Next

            '******* Copy setting data from TabBackup to SettingsSets
            For Each TabS As TabPage In TabBackup.TabPages
                For Each ctlControl As Control In TabS.Controls
                    ' The full type name is compared exactly, so only controls whose runtime type
                    ' is SettingBackup.SettingBackup are matched.
                    If ctlControl.GetType.ToString = "SettingBackup.SettingBackup" Then
                        DirectCast(ctlControl, SettingBackup.SettingBackup).ReSetting()
                    End If
                Next
            Next

            For i As Integer = 0 To SettingsSeparate.Length - 1
                SettingsSeparate(i).Sort()
            Next

            '******* Copy setting data from TabDelete to SettingsSets
            For Each TabD As TabPage In _tabDelete.TabPages
                ' A deleted tab whose caption matches a remaining backup tab is skipped, so its
                ' settings are not added twice.
                Dim blnMatchTab As Boolean = False
                For Each TabS As TabPage In TabBackup.TabPages
                    If TabD.Text = TabS.Text Then
                        blnMatchTab = True
                        Exit For
                    End If
                Next
                If blnMatchTab = False Then
                    '******* 分離設定をメンバ変数へコピーする
                    For Each ctlControl As Control In TabD.Controls
                        If ctlControl.GetType.ToString = "SettingBackup.SettingBackup" Then
                            Dim objSeparate As typSeparateFile = DirectCast(ctlControl, SettingBackup.SettingBackup).GetSeparateFile
                            ' If the control has no backup folder, the page is skipped without
                            ' adding anything.
                            If objSeparate.BackupToFolder Is Nothing Then Exit For
                            SettingMainAf.AddSeparateFile(objSeparate)
                            Dim objSettings As typSeparateSettings = _
                                            DirectCast(ctlControl, SettingBackup.SettingBackup).GetSeparateSettings
                            ReDim Preserve SettingsSeparate(SettingsSeparate.Length)
                            Dim objSetting As New typSetting
                            For j As Integer = 0 To objSettings.tSetting.Count - 1
                                objSetting = New typSetting
                                objSetting.Initialize()
                                objSetting = objSettings.tSetting(j).CloneCopy
                                '******* 削除されたBackupTabの設定はすべて削除する
                                objSetting.SetDoAct(enmActMode.System)
                                objSettings.tSetting(j) = objSetting.CloneCopy
                            Next
                            SettingsSeparate(SettingsSeparate.Length - 1) = objSettings.CloneCopy
                            Exit For
                        End If
                    Next
                End If
            Next

            Dim aLstSchedule As New List(Of String)
            Dim strAllErrMessages As String = ""
            For i As Integer = 0 To SettingMainAf.tSeparateFile.Count - 1
                ' Folders that do not exist are skipped here but are still included in the main
                ' settings file written below.
                If IO.Directory.Exists(SettingMainAf.tSeparateFile(i).BackupToFolder) Then
                    If Not _
                        _RdWrSettingFiles.WriteMediaSettings(i, SettingMainAf, SettingsSeparate, _
                                                                "LB\$AFS", aLstSchedule, False, strAllErrMessages) Then
                        '******* Write access log
                        _AccessLog.WriteLog( _
                                            AccessLog.AccessLog.enmLogKind.Err, _
                                            Now, _
                                            AccessLog.AccessLog.enmMessageLevel.DebugError, _
                                            Me.Name, _
                                            System.Reflection.MethodBase.GetCurrentMethod().Name, _
                                            0, 0, 0, "", _
                                            "設定情報の書き込みに失敗しました。")
                        ' Returning here leaves the main settings file unwritten and the deleted
                        ' tabs in place. Media settings already written for earlier folders stay
                        ' as they are.
                        Return False
                    End If
                    ' The restore copy goes into the same "LB\$AFS" folder the media settings were
                    ' just written to.
                    Dim strDir As String = IO.Path.Combine(SettingMainAf.tSeparateFile(i).BackupToFolder, "LB\$AFS")
                    CopyAirBackRestore(strDir)
                End If
            Next

            ' aLstSchedule now holds the schedule entries collected from every successful media
            ' write.
            _RdWrSettingFiles.Write( _
                                            _SetPath, True, _
                                            SettingMainAf, SettingsSeparate, -1, aLstSchedule)
            ' Clearing the deleted tabs stops the next commit from adding their settings again.
            _tabDelete.TabPages.Clear()

            _AccessLog.WriteLog( _
                                            AccessLog.AccessLog.enmLogKind.Nml, _
                                            Now, _
                                            AccessLog.AccessLog.enmMessageLevel.None, _
                                            Me.Name, _
                                            System.Reflection.MethodBase.GetCurrentMethod().Name, _
                                            0, 0, 0, "", "バックアップ設定が更新されました。")
            Return True
        Catch ex As Exception
            ' Only the original message text is kept, not the exception itself.
            Throw New System.ApplicationException( _
                                            System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message)
        End Try
    End Function


#End Region

    ''' <summary>
    ''' Checks are done only for settings whose DoAct is not None. All passphrase checks run before
    ''' any schedule check, so the password warning is shown first.
    ''' </summary>
    Private Function CheckPassphraseAndSchedule(ByVal tCheckSet As typSeparateSettings) As Boolean
        Try

            For i As Integer = 0 To tCheckSet.tSetting.Count - 1
                If tCheckSet.tSetting(i).DoAct <> enmActMode.None Then
                    If tCheckSet.tSetting(i).IsEncryption Then
                        ' Shows a warning asking for a password when encryption is on, and the set
                        ' is rejected.
                        If tCheckSet.tSetting(i).PassPhrase = "" Then
                            MessageBox.Show(Me, "暗号化する場合は、パスワード設定をしてください。", _
                                                                "FileBackup 注意", _
                                                                MessageBoxButtons.OK, _
                                                                MessageBoxIcon.Warning)
                            Return False
                        End If
                    End If
                End If
            Next

            For i As Integer = 0 To tCheckSet.tSetting.Count - 1
                If tCheckSet.tSetting(i).DoAct <> enmActMode.None Then
                    If tCheckSet.tSetting(i).BackupKindFolder = enmBackupKindFolder.Increase Then
                        ' And evaluates all seven day lists. The setting is rejected only when
                        ' every day status, Backup through Week, has an empty list.
                        If tCheckSet.tSetting(i).DayOfWeek(clsDayOfWeek.enmDayStatus.Backup).Count = 0 And _
                                tCheckSet.tSetting(i).DayOfWeek(clsDayOfWeek.enmDayStatus.Differ).Count = 0 And _
                                tCheckSet.tSetting(i).DayOfWeek(clsDayOfWeek.enmDayStatus.Non).Count = 0 And _
                                tCheckSet.tSetting(i).DayOfWeek(clsDayOfWeek.enmDayStatus.Off).Count = 0 And _
                                tCheckSet.tSetting(i).DayOfWeek(clsDayOfWeek.enmDayStatus.Sat).Count = 0 And _
                                tCheckSet.tSetting(i).DayOfWeek(clsDayOfWeek.enmDayStatus.Sun).Count = 0 And _
                                tCheckSet.tSetting(i).DayOfWeek(clsDayOfWeek.enmDayStatus.Week).Count = 0 Then
                            MessageBox.Show(Me, "スケジュール設定を行ってください。", _
                                                                "FileBackup 注意", _
                                                                MessageBoxButtons.OK, _
                                                                MessageBoxIcon.Warning)
                            Return False
                        End If
                    End If
                End If
            Next

            Return True
        Catch ex As Exception
            Throw New System.ApplicationException( _
                                System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Function

#End Region    '//Method

    ''' <summary>
    ''' Does nothing unless at least four non-empty key parts arrive. Only the first four are
    ''' stored.
    ''' </summary>
    Private Sub UserControlSupport_SetLKey(ByVal LKey As String()) Handles UserControlSupport.SetLKey

        Try
            If LKey Is Nothing Then Return
            If LKey.Length < 4 Then Return
            If LKey(0) = "" Or LKey(1) = "" Or LKey(2) = "" Or LKey(3) = "" Then Return
            _LicenceKey(0) = LKey(0)
            _LicenceKey(1) = LKey(1)
            _LicenceKey(2) = LKey(2)
            _LicenceKey(3) = LKey(3)
            Dim aLstSchedule As New List(Of String)
            Dim strAllErrMessages As String = ""
            ' Unlike the commit path, every folder is written without checking that it exists. The
            ' loop stops silently at the first failed write.
            For i As Integer = 0 To _SettingMain.tSeparateFile.Count - 1
                _RdWrSettingFiles.LicenceKey = _LicenceKey
                If Not _
                    _RdWrSettingFiles.WriteMediaSettings(i, _SettingMain, _SettingsSeparate, _
                                                            "LB\$AFS", aLstSchedule, True, strAllErrMessages) Then
                    Return
                End If
            Next
        Catch ex As Exception
            ' As an event handler it reports errors in a message box instead of rethrowing them.
            MessageBox.Show(Me, _
            System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message, _
            "FileBackup エラー", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class

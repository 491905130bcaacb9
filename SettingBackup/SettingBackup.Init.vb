' Sets up and maintains the backup-settings user control. Init stores the paths, the log and
' cloned settings, draws the tree and starts two timers; tmrKick's first tick expands the nodes,
' selects the first one and resumes the layout suspended in Init. Edits go into _tNowSetting,
' which holds the setting of the selected node, and are written back into _tSeparateSettingsBk at
' the entry given by the node tag's index. _tSeparateSettingsComp is the baseline: IsChanged
' compares it with the working copy, ResetSetting copies it back over the working copy, and
' ReSetting makes the working copy the new baseline. Dialog events and radio-button handlers
' update _tNowSetting and call ChangeNodeStatus only while _isPossibleChange is True.
Option Strict On
Option Explicit On
Imports CommonVB
Imports CommonVB.CommonFunc
Imports ReadWriteSettingFiles.ReadWriteSettingFiles
Imports System.Windows.Forms
Imports System.Collections.Generic

Partial Public Class SettingBackup
	Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Must run before the other members are used, because they read the _accessLog, _pathBackup
    ''' and setting fields it fills. The optional arguments default to speed 3, completer 2 and both
    ''' flags False.
    ''' </summary>
    Public Sub Init(ByVal pathSet As String, _
                        ByVal pathBackup As String, _
                        ByVal tSettingMain As ReadWriteSettingFiles.ReadWriteSettingFiles.typSettingMain, _
                        ByVal tSeparateSettings As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateSettings, _
                        ByVal AccessLog As AccessLog.AccessLog, _
                        Optional ByVal isAddAlone As Boolean = False, _
                        Optional ByVal backupSpeed As UInt16 = 3, _
                        Optional ByVal autoCompleter As UInt16 = 2, _
                        Optional ByVal timeStampFAT As Boolean = False, _
                        Optional ByVal driveLetter As Boolean = False)

        Try

            ' Captured first so tmrWatch_Tick can restore the button's original colour when no
            ' account is set.
            _defColor = btnLogin.BackColor
            _tNowSetting.Initialize()
            _pathSet = pathSet
            _pathBackup = pathBackup

            _accessLog = AccessLog

            ' The fields hold three separate CloneCopy results rather than the arguments
            ' themselves: the main settings, a working copy edited through the UI, and a
            ' comparison baseline.
            _tSettingMainBk = tSettingMain.CloneCopy()
            _tSeparateSettingsBk = tSeparateSettings.CloneCopy()
            _tSeparateSettingsComp = tSeparateSettings.CloneCopy()
            _backupSpeed = backupSpeed
            _autoCompleter = autoCompleter
            _timeStampFAT = timeStampFAT
            _driveLetter = driveLetter


            '#### 共有設定の設定
            'TreeViewBackup
            Me.TreeViewBackup.SuspendLayout()
            ' Layout is suspended here and only resumed in tmrKick_Tick, so drawing the tree and
            ' the node expansion done on the first tick are laid out together.
            Me.DispTreeView(Me.TreeViewBackup)
            Me.SetNodePropertyUnderTwo(Me.TreeViewBackup, _tSeparateSettingsBk)
            ' tmrKick expands the nodes and selects the first one on its first tick and then
            ' disables itself, while tmrWatch keeps polling the login state.
            tmrKick.Enabled = True
            Me.tmrWatch.Enabled = True

        Catch ex As Exception
            ' Failures are logged as an error trace and rethrown as ApplicationException prefixed
            ' with the method name, so the message reads "Init:" followed by the original message.
            _accessLog.WriteLog(Global.AccessLog.AccessLog.enmLogKind.TraceLog, _
                        Now(), _
                        Global.AccessLog.AccessLog.enmMessageLevel.Error, _
                        Me.Name, _
                        System.Reflection.MethodBase.GetCurrentMethod().Name, , , , , ex.Message())
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message())

        End Try
    End Sub

    ''' <summary>
    ''' Discards edits by replacing the working copy with a clone of the baseline last set by Init
    ''' or ReSetting.
    ''' </summary>
    Public Sub ResetSetting()
        _tSeparateSettingsBk = _tSeparateSettingsComp.CloneCopy()
    End Sub

    Public ReadOnly Property IsChanged() As Boolean
        Get
            ' True as soon as any compared field of any entry differs between the baseline and the
            ' working copy.
            Return IsNotSameSeparateSettings(_tSeparateSettingsComp, _tSeparateSettingsBk)
        End Get
    End Property

    ''' <summary>
    ''' Entries are compared by position, so the same settings in a different order count as
    ''' changed. Paths, reject lists and script fields are compared case-insensitively through
    ''' ToLower, while the passphrase, domain, user and password are compared exactly. The first
    ''' difference found returns True.
    ''' </summary>
    Private Function IsNotSameSeparateSettings(ByVal tSrc As typSeparateSettings, ByVal tDst As typSeparateSettings) As Boolean

        Dim Loop1 As Integer
        Dim Loop2 As Integer

        ' A differing entry count returns at once, which also keeps the indexed reads from tDst
        ' within range.
        If tSrc.tSetting.Count <> tDst.tSetting.Count Then Return True
        For Loop1 = 0 To tSrc.tSetting.Count - 1
            If tSrc.tSetting(Loop1).DoAct <> tDst.tSetting(Loop1).DoAct Then Return True
            If tSrc.tSetting(Loop1).DoDelete <> tDst.tSetting(Loop1).DoDelete Then Return True
            If tSrc.tSetting(Loop1).BackupObject.ToLower() <> tDst.tSetting(Loop1).BackupObject.ToLower() Then Return True
            If tSrc.tSetting(Loop1).BackupSpeed <> tDst.tSetting(Loop1).BackupSpeed Then Return True
            If tSrc.tSetting(Loop1).AutoCompleter <> tDst.tSetting(Loop1).AutoCompleter Then Return True
            If tSrc.tSetting(Loop1).TimeStampFAT <> tDst.tSetting(Loop1).TimeStampFAT Then Return True
            If tSrc.tSetting(Loop1).DriveLetter <> tDst.tSetting(Loop1).DriveLetter Then Return True
            If tSrc.tSetting(Loop1).keyLog.ToLower() <> tDst.tSetting(Loop1).keyLog.ToLower() Then Return True
            ' Reject lists are order-sensitive too, so the same names in another order compare as
            ' different.
            If tSrc.tSetting(Loop1).RejectFolder.Count <> tDst.tSetting(Loop1).RejectFolder.Count Then Return True
            For Loop2 = 0 To tSrc.tSetting(Loop1).RejectFolder.Count - 1
                If tSrc.tSetting(Loop1).RejectFolder(Loop2).ToLower() <> tDst.tSetting(Loop1).RejectFolder(Loop2).ToLower() Then Return True
            Next
            If tSrc.tSetting(Loop1).RejectFile.Count <> tDst.tSetting(Loop1).RejectFile.Count Then Return True
            For Loop2 = 0 To tSrc.tSetting(Loop1).RejectFile.Count - 1
                If tSrc.tSetting(Loop1).RejectFile(Loop2).ToLower() <> tDst.tSetting(Loop1).RejectFile(Loop2).ToLower() Then Return True
            Next
            If tSrc.tSetting(Loop1).BackupKindFolder <> tDst.tSetting(Loop1).BackupKindFolder Then Return True
            If tSrc.tSetting(Loop1).BackupInterval <> tDst.tSetting(Loop1).BackupInterval Then Return True
            If tSrc.tSetting(Loop1).SaveGeneration <> tDst.tSetting(Loop1).SaveGeneration Then Return True
            If tSrc.tSetting(Loop1).DeleteMode <> tDst.tSetting(Loop1).DeleteMode Then Return True
            If tSrc.tSetting(Loop1).SchduleMode <> tDst.tSetting(Loop1).SchduleMode Then Return True
            ' Each DayOfWeek slot is a list joined with commas, so entries "09:00" and "18:30"
            ' become "09:00,18:30". The loop length is taken from tSrc.
            For Loop2 = 0 To tSrc.tSetting(Loop1).DayOfWeek.Length - 1
                If String.Join(",", tSrc.tSetting(Loop1).DayOfWeek(Loop2).ToArray()) <> String.Join(",", tDst.tSetting(Loop1).DayOfWeek(Loop2).ToArray()) Then Return True
            Next

            If tSrc.tSetting(Loop1).IsEncryption <> tDst.tSetting(Loop1).IsEncryption Then Return True
            If tSrc.tSetting(Loop1).PassPhrase <> tDst.tSetting(Loop1).PassPhrase Then Return True
            If tSrc.tSetting(Loop1).IsCompress <> tDst.tSetting(Loop1).IsCompress Then Return True
            If tSrc.tSetting(Loop1).DomainName <> tDst.tSetting(Loop1).DomainName Then Return True
            If tSrc.tSetting(Loop1).ExecuteUser <> tDst.tSetting(Loop1).ExecuteUser Then Return True
            If tSrc.tSetting(Loop1).ExecutePass <> tDst.tSetting(Loop1).ExecutePass Then Return True
            If tSrc.tSetting(Loop1).ScriptBefore.ToLower() <> tDst.tSetting(Loop1).ScriptBefore.ToLower() Then Return True
            If tSrc.tSetting(Loop1).ArgBefore.ToLower() <> tDst.tSetting(Loop1).ArgBefore.ToLower() Then Return True
            If tSrc.tSetting(Loop1).ScriptAfter.ToLower() <> tDst.tSetting(Loop1).ScriptAfter.ToLower() Then Return True
            If tSrc.tSetting(Loop1).ArgAfter.ToLower() <> tDst.tSetting(Loop1).ArgAfter.ToLower() Then Return True
        Next

        ' Reached only when the counts match and no field of any entry differs, which includes the
        ' case where both lists are empty.
        Return False
    End Function

    ''' <summary>
    ''' Hands out a CloneCopy of the stored main settings rather than the field itself.
    ''' </summary>
    Public ReadOnly Property GetSettingMain() As ReadWriteSettingFiles.ReadWriteSettingFiles.typSettingMain
        Get
            Return _tSettingMainBk.CloneCopy()
        End Get
    End Property

    Public ReadOnly Property GetSeparateSettings() As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateSettings
        Get
            Return _tSeparateSettingsBk.CloneCopy()
        End Get
    End Property
    ''' <summary>
    ''' Write-only. It replaces the working copy with a CloneCopy of the value but leaves the
    ''' baseline alone, so IsChanged then reports against the old baseline.
    ''' </summary>
    Public WriteOnly Property SetSeparateSettings() As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateSettings
        Set(ByVal value As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateSettings)
            _tSeparateSettingsBk = value.CloneCopy()
        End Set
    End Property

    ''' <summary>
    ''' Both timers are stopped before the list is cleared, so neither tick runs while the tree is
    ''' rebuilt from the now empty working copy.
    ''' </summary>
    Public Sub DelSettings()
        Try
            '削除して
            tmrKick.Enabled = False
            tmrWatch.Enabled = False
            _tSeparateSettingsBk.tSetting.Clear()

            '再セット
            Me.TreeViewBackup.SuspendLayout()
            ' As in Init, layout is suspended here, and re-enabling tmrKick lets its next tick
            ' expand the nodes and call ResumeLayout.
            Me.DispTreeView(Me.TreeViewBackup)
            Me.SetNodePropertyUnderTwo(Me.TreeViewBackup, _tSeparateSettingsBk)

            tmrKick.Enabled = True
            tmrWatch.Enabled = True
        Catch ex As Exception
            ' Unlike Init, errors here are wrapped and rethrown without being logged.
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message())
        End Try
    End Sub

    ''' <summary>
    ''' Commits the current edits. The working copy becomes the new baseline, so IsChanged returns
    ''' False until the next edit.
    ''' </summary>
    Public Sub ReSetting()
        _tSeparateSettingsComp = _tSeparateSettingsBk.CloneCopy()
    End Sub

    ''' <summary>
    ''' Lists the entries whose compression or encryption flag differs between the baseline and the
    ''' working copy, matched by BackupObject rather than by position. Each line joins the baseline
    ''' index, _pathBackup and the baseline BackupObject with "|".
    ''' </summary>
    Public Function GetDiffListCompressAndEncrypt() As List(Of String)
        Dim lstText As List(Of String)
        Try

            lstText = New List(Of String)
            lstText.Clear()

            ' An empty working copy yields an empty list, not Nothing.
            If _tSeparateSettingsBk.tSetting.Count = 0 Then Return lstText

            For Loop1 As Integer = 0 To _tSeparateSettingsComp.tSetting.Count - 1
                For Loop2 As Integer = 0 To _tSeparateSettingsBk.tSetting.Count - 1
                    ' Entries are matched case-insensitively on BackupObject. A baseline entry
                    ' with no match in the working copy is never reported.
                    If _tSeparateSettingsComp.tSetting(Loop1).BackupObject.ToLower = _tSeparateSettingsBk.tSetting(Loop2).BackupObject.ToLower Then
                        ' VB parses a = b = False as (a = b) = False, so each half is True when
                        ' the two flags differ, and Or evaluates both halves. Example: baseline
                        ' index 2 "D:\Data" with IsCompress False, against a working entry with
                        ' IsCompress True, gives "2|" & _pathBackup & "|D:\Data".
                        If _tSeparateSettingsComp.tSetting(Loop1).IsCompress = _tSeparateSettingsBk.tSetting(Loop2).IsCompress = False Or _
                            _tSeparateSettingsComp.tSetting(Loop1).IsEncryption = _tSeparateSettingsBk.tSetting(Loop2).IsEncryption = False Then
                            '不一致
                            lstText.Add(Loop1.ToString() & "|" & _pathBackup & "|" & _tSeparateSettingsComp.tSetting(Loop1).BackupObject)
                        End If
                    End If
                Next
            Next

            Return lstText

        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.TraceLog, _
                        Now(), _
                        AccessLog.AccessLog.enmMessageLevel.Error, _
                        Me.Name, _
                        System.Reflection.MethodBase.GetCurrentMethod().Name, , , , , ex.Message())
            ' On any error the failure is logged and Nothing is returned, so callers must handle
            ' Nothing as well as an empty list.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns a CloneCopy of the first main-settings separate-file entry whose BackupToFolder
    ''' equals _pathBackup, ignoring case. With no match the loop falls through and the function
    ''' returns the default value of typSeparateFile.
    ''' </summary>
    Public Function GetSeparateFile() As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateFile

        Dim Loop1 As Integer
        Dim tBackupToFolder As ReadWriteSettingFiles.ReadWriteSettingFiles.typSeparateFile

        For Loop1 = 0 To _tSettingMainBk.tSeparateFile.Count - 1
            tBackupToFolder = _tSettingMainBk.tSeparateFile(Loop1)
            If tBackupToFolder.BackupToFolder.ToLower = _pathBackup.ToLower() Then
                Return _tSettingMainBk.tSeparateFile(Loop1).CloneCopy()
            End If
        Next

    End Function

    ''' <summary>
    ''' Copies the script, domain and account fields from the text boxes into _tNowSetting, then
    ''' refreshes the selected node. _isPossibleChange is False while the fields are written and
    ''' True afterwards, so the final ChangeNodeStatus call always runs.
    ''' </summary>
    Public Sub SetLast()

        _isPossibleChange = False

        ' For Differencial backups every script, domain and account field is blanked, whatever the
        ' text boxes contain.
        If _tNowSetting.BackupKindFolder = CommonFunc.enmBackupKindFolder.Differencial Then
            _tNowSetting.ScriptBefore = ""
            _tNowSetting.ScriptAfter = ""
            _tNowSetting.ArgBefore = ""
            _tNowSetting.ArgAfter = ""
            _tNowSetting.DomainName = ""
            _tNowSetting.ExecuteUser = ""
            _tNowSetting.ExecutePass = ""
        Else
            '単純コピーなら
            CommonFunc.DivideScriptToPart(txtShellBefore.Text, _tNowSetting.ScriptBefore, _tNowSetting.ArgBefore)
            CommonFunc.DivideScriptToPart(txtShellAfter.Text, _tNowSetting.ScriptAfter, _tNowSetting.ArgAfter)

            _tNowSetting.DomainName = txtDomain.Text
            _tNowSetting.ExecuteUser = txtAccount.Text

            If txtPasswd.Text.Length > 0 Then
                ' The buffer holds one byte per password character and is passed by its first
                ' element. The ASCII text of the result, with trailing null characters trimmed, is
                ' what gets stored.
                Dim temp(txtPasswd.Text.Length - 1) As Byte
                CommonFunc.EzCrypt(txtPasswd.Text, temp(0))
                _tNowSetting.ExecutePass = System.Text.Encoding.ASCII.GetString(temp).TrimEnd(ControlChars.NullChar)
            Else
                _tNowSetting.ExecutePass = ""
            End If

        End If
        _isPossibleChange = True
        If _isPossibleChange = True Then
            ' Marks the selected node with the current backup kind. With no node selected, Nothing
            ' is passed.
            ChangeNodeStatus(Me.TreeViewBackup.SelectedNode, _tNowSetting.BackupKindFolder, False, True)
        End If

    End Sub

    ''' <summary>
    ''' Stores the passphrase from the input dialog in _tNowSetting. When the selected node maps to
    ''' an entry (index 0 or more), the passphrase is also copied into that entry of the working
    ''' copy; a negative index updates only _tNowSetting.
    ''' </summary>
    Private Sub _dlgInput_SendPassphrase(ByVal passPhrase As String) Handles _dlgInput.SendPassphrase
        Try
            Dim tNodeTag As typNodeTag
            Dim tSetting As ReadWriteSettingFiles.ReadWriteSettingFiles.typSetting

            _tNowSetting.SetPassphrase(passPhrase)

            tNodeTag = CType(TreeViewBackup.SelectedNode.Tag, typNodeTag)
            If tNodeTag.index >= 0 Then
                ' Only the passphrase is changed, on a copy of the stored entry, so other edits in
                ' _tNowSetting are not written back here.
                tSetting = _tSeparateSettingsBk.tSetting(tNodeTag.index).CloneCopy()
                tSetting.SetPassphrase(_tNowSetting.PassPhrase)
                _tSeparateSettingsBk.tSetting(tNodeTag.index) = tSetting.CloneCopy
            End If

            ' The label shows whether the decrypted passphrase is empty, not merely whether a
            ' value was received.
            If CommonFunc.DoDecryptPassphrase(passPhrase) = "" Then
                Me.lblPasswd.Text = "設定無"
            Else
                Me.lblPasswd.Text = "設定有"
            End If
        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.TraceLog, _
                        Now(), _
                        AccessLog.AccessLog.enmMessageLevel.Error, _
                        Me.Name, _
                        System.Reflection.MethodBase.GetCurrentMethod().Name, , , , , ex.Message())
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message())

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds SchduleMode and DayOfWeek from the schedule dialog, then writes the whole of
    ''' _tNowSetting into the selected node's working entry.
    ''' </summary>
    Private Sub _frmSchedule_SendSchdule(ByVal tSchdule As frmSchedule.typSchdule) Handles _frmSchedule.SendSchdule
        Dim tNodeTag As typNodeTag

        Try
            ' Choosing every week stores 31 directly. Otherwise each checked weekday adds 2 to the
            ' power of its index, so IsWeek(0) and IsWeek(2) checked give 1 + 4 = 5.
            If tSchdule.IsEveryWeek Then
                _tNowSetting.SchduleMode = 31
            Else
                _tNowSetting.SchduleMode = 0
                For Loop1 As Integer = 0 To UBound(tSchdule.IsWeek)
                    If tSchdule.IsWeek(Loop1) = True Then
                        _tNowSetting.SchduleMode = CType(_tNowSetting.SchduleMode + CType(2 ^ Loop1, UInt16), UInt16)
                    End If
                Next

            End If
            ' Each DayOfWeek list is cleared and refilled with one entry per non-negative cell:
            ' the second index, a colon, then the cell value, both as two digits. For example,
            ' column 9 holding 30 becomes "09:30", and negative cells are skipped.
            For Loop1 As Integer = 0 To UBound(tSchdule.SettingDay)
                _tNowSetting.DayOfWeek(Loop1).Clear()
                For Loop2 As Integer = 0 To UBound(tSchdule.SettingDay, 2)
                    If tSchdule.SettingDay(Loop1, Loop2) >= 0 Then
                        _tNowSetting.DayOfWeek(Loop1).Add(Loop2.ToString("00") & ":" & tSchdule.SettingDay(Loop1, Loop2).ToString("00"))
                    End If
                Next
            Next


            ' With no selected node, _tNowSetting keeps the new schedule, but nothing is written
            ' into the working copy and the label is left unchanged.
            If Me.TreeViewBackup.SelectedNode Is Nothing Then Exit Sub
            tNodeTag = CType(Me.TreeViewBackup.SelectedNode.Tag, typNodeTag)

            _tSeparateSettingsBk.tSetting(tNodeTag.index) = _tNowSetting.CloneCopy()
            lblSchdule.Text = "設定有"

        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.TraceLog, _
                        Now(), _
                        AccessLog.AccessLog.enmMessageLevel.Error, _
                        Me.Name, _
                        System.Reflection.MethodBase.GetCurrentMethod().Name, , , , , ex.Message())
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message())

        End Try
    End Sub

    ''' <summary>
    ''' Applies the include and exclude choices from the file-selection dialog. dispFolder is made
    ''' relative to the backup object, any existing reject entries for the listed files are removed,
    ''' and files whose flag is False are added back as rejected.
    ''' </summary>
    Private Sub _frmSelectFile_SendRejectData(ByVal dispFolder As String, ByVal lstFile As System.Collections.Generic.List(Of String), ByVal lstFlag As System.Collections.Generic.List(Of Boolean)) Handles _frmSelectFile.SendRejectData
        Dim rejectFile As String
        Dim tNodeTag As typNodeTag
        Dim Hit As Integer = 0
        Dim chkFile As String = ""
        Dim lstHit As List(Of Integer)
        Dim shareFolder As String
        Dim Loop1 As Integer
        Dim setFile As String

        Try
            '設定情報
            If Me.TreeViewBackup.SelectedNode Is Nothing Then Exit Sub
            tNodeTag = CType(Me.TreeViewBackup.SelectedNode.Tag, typNodeTag)
            ' A negative index has no working entry to update, so nothing is changed.
            If tNodeTag.index < 0 Then Exit Sub

            rejectFile = ""
            ' Share paths are made relative by removing the machine name, the share and the folder
            ' that follows the <share> marker. For example, BackupObject "<S>\a" and dispFolder
            ' "\\M\S\a\b" leave "b" on machine M. A dispFolder shorter than two characters makes
            ' Substring throw, and the error is logged and rethrown.
            If dispFolder.Substring(0, 2) = "\\" Then
                shareFolder = _tNowSetting.BackupObject
                shareFolder = shareFolder.Replace("<" & tNodeTag.shareName & ">", "")
                dispFolder = dispFolder.Replace("\\" & System.Environment.MachineName() & "\" & tNodeTag.shareName & shareFolder, "")
                If dispFolder.StartsWith("\") Then dispFolder = dispFolder.Remove(0, 1)
            Else
                ' Local paths have the BackupObject text removed wherever it occurs, and then one
                ' leading backslash is dropped.
                dispFolder = dispFolder.Replace(_tNowSetting.BackupObject, "")
                If dispFolder.StartsWith("\") Then dispFolder = dispFolder.Remove(0, 1)
            End If

            chkFile = ""
            setFile = ""
            lstHit = New List(Of Integer)
            '選択されているファイルをすべてチェック
            Hit = 0
            ' Collects the positions in RejectFile of every listed file, comparing
            ' case-insensitively against dispFolder combined with the file name. Hit counts the
            ' position within RejectFile afresh for each file.
            For Loop1 = 0 To lstFile.Count - 1
                Hit = 0
                For Each setFile In _tNowSetting.RejectFile
                    If setFile.ToLower = IO.Path.Combine(dispFolder, lstFile(Loop1)).ToLower() Then
                        lstHit.Add(Hit)
                    End If
                    Hit += 1
                Next
            Next

            ' The indices are sorted and removed from the highest down, so each RemoveAt leaves
            ' the positions still to be removed unchanged. For example, hits 1 and 4 remove 4
            ' first, then 1.
            lstHit.Sort()
            For Loop1 = lstHit.Count - 1 To 0 Step -1
                _tNowSetting.RejectFile.RemoveAt(lstHit(Loop1))
            Next

            For Loop1 = 0 To lstFile.Count - 1
                ' A False flag adds the relative path to RejectFile. Files flagged True stay out,
                ' because their old entries were just removed.
                If lstFlag(Loop1) = False Then
                    _tNowSetting.RejectFile.Add(IO.Path.Combine(dispFolder, lstFile(Loop1)))
                End If
            Next

            If _tNowSetting.RejectFile.Count > 0 Then
                lblRejectFile.Text = "除外有"
            Else
                lblRejectFile.Text = "除外無"
            End If

            '除外ファイルを上書き
            '一致するバックアップパスに上書き
            _tSeparateSettingsBk.tSetting(tNodeTag.index).RejectFile.Clear()
            ' The working entry's reject list is cleared and refilled element by element from
            ' _tNowSetting's list, instead of sharing the list object.
            For Each rejectFile In _tNowSetting.RejectFile
                _tSeparateSettingsBk.tSetting(tNodeTag.index).RejectFile.Add(rejectFile)
            Next

            ' Node status is refreshed only while _isPossibleChange is True.
            If _isPossibleChange Then ChangeNodeStatus(Me.TreeViewBackup.SelectedNode, _tNowSetting.BackupKindFolder, False, True)
        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.TraceLog, _
                        Now(), _
                        AccessLog.AccessLog.enmMessageLevel.Error, _
                        Me.Name, _
                        System.Reflection.MethodBase.GetCurrentMethod().Name, , , , , ex.Message())
            Throw New ApplicationException(System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message())
        End Try
    End Sub

    ''' <summary>
    ''' On each tick, shows the login button in light green when _isSettedAccount is True and in the
    ''' colour saved by Init otherwise. Errors are only logged.
    ''' </summary>
    Private Sub tmrWatch_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrWatch.Tick

        Try
            Select Case _isSettedAccount
                Case False
                    Me.btnLogin.BackColor = _defColor

                Case True
                    Me.btnLogin.BackColor = System.Drawing.Color.LightGreen

                Case Else

            End Select
        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.TraceLog, _
                       Now(), _
                       AccessLog.AccessLog.enmMessageLevel.Error, _
                       Me.Name, _
                       System.Reflection.MethodBase.GetCurrentMethod().Name, , , , , ex.Message())
        End Try

    End Sub

    Private Sub tmrKick_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrKick.Tick
        Try
            ' Disabled first, so the expansion runs once each time Init or DelSettings enables the
            ' timer.
            tmrKick.Enabled = False
            '######バックアップ設定
            Me.ExpandBackupNode(Me.TreeViewBackup, _tSeparateSettingsBk)

            ' An empty tree leaves the selection unset.
            If Me.TreeViewBackup.Nodes.Count > 0 Then
                Me.TreeViewBackup.SelectedNode = Me.TreeViewBackup.Nodes(0)
            Else

            End If
            ' Pairs with the SuspendLayout call made in Init or DelSettings.
            Me.TreeViewBackup.ResumeLayout()
        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.TraceLog, _
                       Now(), _
                       AccessLog.AccessLog.enmMessageLevel.Error, _
                       Me.Name, _
                       System.Reflection.MethodBase.GetCurrentMethod().Name, , , , , ex.Message())
        End Try


    End Sub

    ''' <summary>
    ''' CheckedChanged fires for both buttons when the choice moves, including the one being
    ''' unchecked, so the Checked test lets only the newly checked button act. rdbCompression1 sets
    ''' IsCompress False and rdbCompression2 sets it True.
    ''' </summary>
    Private Sub rdbCompression_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbCompression1.CheckedChanged, rdbCompression2.CheckedChanged
        Try
            Select Case True
                Case sender Is rdbCompression1 AndAlso rdbCompression1.Checked
                    _tNowSetting.IsCompress = False
                    If _isPossibleChange Then ChangeNodeStatus(Me.TreeViewBackup.SelectedNode, _tNowSetting.BackupKindFolder, False, True)

                Case sender Is rdbCompression2 AndAlso rdbCompression2.Checked
                    _tNowSetting.IsCompress = True
                    If _isPossibleChange Then ChangeNodeStatus(Me.TreeViewBackup.SelectedNode, _tNowSetting.BackupKindFolder, False, True)

                Case Else

            End Select
        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.TraceLog, _
                        Now(), _
                        AccessLog.AccessLog.enmMessageLevel.Error, _
                        Me.Name, _
                        System.Reflection.MethodBase.GetCurrentMethod().Name, , , , , ex.Message())
            ' Event handlers log errors and show them in a message box instead of rethrowing.
            Windows.Forms.MessageBox.Show(Me, _
                           System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message(), _
                           "FileBackup エラー", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' rdbEncryption1 turns encryption off, disables and hides the password controls, and resets
    ''' PassPhrase to DoEncryptPassphrase of an empty string. rdbEncryption2 only enables those
    ''' controls and leaves the passphrase to be supplied through the password dialog.
    ''' </summary>
    Private Sub rdbEncryption_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbEncryption1.CheckedChanged, rdbEncryption2.CheckedChanged
        Try
            Select Case True
                Case sender Is rdbEncryption1 AndAlso rdbEncryption1.Checked
                    Me.btnPassword.Enabled = False
                    Me.lblPasswd.Visible = False
                    _tNowSetting.IsEncryption = False
                    _tNowSetting.PassPhrase = CommonFunc.DoEncryptPassphrase("")
                    lblPasswd.Text = "設定無"
                    If _isPossibleChange Then ChangeNodeStatus(Me.TreeViewBackup.SelectedNode, _tNowSetting.BackupKindFolder, False, True)

                Case sender Is rdbEncryption2 AndAlso rdbEncryption2.Checked
                    Me.btnPassword.Enabled = True
                    Me.lblPasswd.Visible = True
                    _tNowSetting.IsEncryption = True
                    If _isPossibleChange Then ChangeNodeStatus(Me.TreeViewBackup.SelectedNode, _tNowSetting.BackupKindFolder, False, True)

                Case Else

            End Select
        Catch ex As Exception
            _accessLog.WriteLog(AccessLog.AccessLog.enmLogKind.TraceLog, _
                        Now(), _
                        AccessLog.AccessLog.enmMessageLevel.Error, _
                        Me.Name, _
                        System.Reflection.MethodBase.GetCurrentMethod().Name, , , , , ex.Message())
            Windows.Forms.MessageBox.Show(Me, _
                           System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message(), _
                           "FileBackup エラー", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)

        End Try
    End Sub

End Class

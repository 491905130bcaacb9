' Holds restore-wide shared state and checks a backup medium before restoring from it.
' DoCheckMedia asks clsCheckMedia to compare the medium with the PC, warns the user and refuses
' when the result is NG or OTHER. Then, if the chosen setting on the medium is encrypted, the pass
' phrase dialog must end with something other than Cancel. Any exception is written to the access
' log and counts as a failed check.
Imports ReadWriteXML

Module modRestore
    Enum enmRetMakeList
        OK
        NG
        CANCEL
        NOSHARE
    End Enum

    Public _AccessLog As AccessLog.AccessLog
    ''' <summary>
    ''' Four slots, each starting empty.
    ''' </summary>
    Public _LicenceKey() As String = {"", "", "", ""}
    Public _inputPassPhrase As String = ""

    Public _isStandAlone As Boolean = False

    Public Structure typBackupSet
        Dim BackupFolder As String
        Dim Index As Integer
    End Structure

    ''' <summary>
    ''' PC-side settings (the PC parameters) and media-side settings come together, and
    ''' indexSetSetting picks the same tSetting entry in both. Returns True only when the restore
    ''' may go on.
    ''' </summary>
    Public Function DoCheckMedia(ByVal eMode As enmModeRestore, ByVal pathSet As String, ByVal pathMedia As String, ByVal SettingMainPC As ReadWriteXML.ReadWriteConfigXML.clsSettingMain, ByVal SettingSeparetePC As ReadWriteXML.ReadWriteConfigXML.clsSeparateSettings, ByVal SettingMain As ReadWriteXML.ReadWriteConfigXML.clsSettingMain, ByVal SettingSeparete As ReadWriteXML.ReadWriteConfigXML.clsSeparateSettings, ByVal indexSetSetting As Integer, ByVal onedayPassword As String) As Boolean
        Try
            Dim clsMedia As New clsCheckMedia(pathSet, pathMedia, SettingMainPC, SettingSeparetePC, SettingMain, SettingSeparete)
            Dim ret As clsCheckMedia.enmCheckMedia = clsMedia.CheckMedia()
            Select Case ret
                Case clsCheckMedia.enmCheckMedia.NG
                    MessageBox.Show("このバックアップ先メディアの設定は問題があります。" & vbCrLf & "リストアすることは出来ません。", CommonVB.CommonFunc.TITLE_WARNINIG, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case clsCheckMedia.enmCheckMedia.OTHER
                    MessageBox.Show("このバックアップ先メディアは、他のPCで作成された可能性があります。" & vbCrLf & "リストアすることは出来ません。", CommonVB.CommonFunc.TITLE_WARNINIG, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Select
            ' Disposed before the result is acted on, so it is released on both the refuse and the
            ' continue paths.
            clsMedia.Dispose()
            clsMedia = Nothing
            If ret = clsCheckMedia.enmCheckMedia.NG Or ret = clsCheckMedia.enmCheckMedia.OTHER Then
                Return False
            End If
            ' Encryption is decided by the media-side setting, while the dialog receives both the
            ' PC and the media pass phrase.
            If SettingSeparete.tSetting(indexSetSetting).IsEncryption <> True Then
                Return True
            Else
                Using dlg As New dlgInputPassPhrase
                    dlg.SetMode = eMode
                    dlg.SetOnedayPassword = onedayPassword
                    dlg.SetPassPhrase = SettingSeparetePC.tSetting(indexSetSetting).PassPhrase
                    dlg.SetPassPhraseMedia = SettingSeparete.tSetting(indexSetSetting).PassPhrase
                    ' Only Cancel refuses. Any other dialog result falls through to True.
                    If dlg.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                        Return False
                    End If
                End Using
            End If
            Return True
        Catch ex As Exception
            ' Logs under the name "modCommon" with the current method name, then returns False,
            ' the same result as a refused medium.
            _AccessLog.WriteLog(AccessLog.AccessLog.enmLogKind.ErrOnly, Now, AccessLog.AccessLog.enmMessageLevel.Err, "modCommon", System.Reflection.MethodInfo.GetCurrentMethod.Name, 0, 0, 0, "", ex.Message, "", "", "")
            Return False
        End Try
    End Function

End Module

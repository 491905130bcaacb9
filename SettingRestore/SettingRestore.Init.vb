Imports ReadWriteSettingFiles.ReadWriteSettingFiles
Imports ReadWriteXML.ReadWriteConfigXML

''' <summary>
''' 旧来の呼び出し (008 frmHome・013 FileBackupRestore):
''' バックアップ先ひとつ分の 009 の設定での初期化と、リストアの開始・終了のバックアップエージェントへの通知
''' </summary>
Partial Public Class SettingRestore

    ''' <summary>リストアの開始をエージェントへ知らせる (知らせた場合 isOK を True にする)</summary>
    Public Event SendRST(ByRef isOK As Boolean)
    ''' <summary>リストアの終了をエージェントへ知らせる</summary>
    Public Event SendRSE()

    ''' <summary>開始の知らせへのエージェントの応答 (1:バックアップ中なので準備完了の知らせを待つ 0:すぐ始められる -1:応答なし)</summary>
    Private _RstResult As Integer = -1
    ''' <summary>エージェントの準備完了の知らせ</summary>
    Private _RstReady As Boolean = False
    ''' <summary>エージェントを待つ時間(秒)</summary>
    Private Const RST_WAIT As Integer = 60
    ''' <summary>旧来の初期化で渡されたこの PC の設定 (新しい初期化では Nothing)</summary>
    Private _SettingMainOld As clsSettingMain = Nothing
    ''' <summary>
    ''' Converts the older single-destination settings (typSettingMain/typSeparateSettings) into the
    ''' class-based settings the rest of this class uses, and coordinates a restore with the backup
    ''' agent. The legacy Init converts its input with ToSettingXML, keeps the result in
    ''' _SettingMainOld and _SeparateSettingsOld, and forwards it to the other Init overload. Later,
    ''' ReadConfigOld uses those fields as the PC settings and converts the media's own settings
    ''' file the same way. WaitAgentForRestore raises SendRST and then polls _RstResult and
    ''' _RstReady, which event handlers set through SetRstResult and SetRstReady.
    ''' </summary>
    Private _SeparateSettingsOld As clsSeparateSettings = Nothing

    ''' <summary>
    '''     初期起動時 (009 の設定。バックアップ先ひとつ分)
    ''' </summary>
    Public Sub Init(ByVal mode As enmModeRestore,
                    ByVal pathSet As String,
                    ByVal pathLog As String,
                    ByVal backupToFolder As String,
                    ByVal tSettingMain As typSettingMain,
                    ByVal mainIndex As Integer,
                    ByVal tSeparateSettings As typSeparateSettings,
                    ByVal AccessLog As AccessLog.AccessLog,
                    ByVal LicenceKey() As String,
                    ByVal onedayPassword As String)
        ' The converted objects are stored in fields so that ReadConfigOld can later tell, by
        ' their being non-Nothing, that the legacy path was used.
        ToSettingXML(tSettingMain, backupToFolder, tSeparateSettings, _SettingMainOld, _SeparateSettingsOld)
        ' The converted settings are passed as a one-element array because the legacy settings
        ' always describe exactly one destination.
        Init(mode, pathSet, pathLog, _SettingMainOld, {_SeparateSettingsOld}, AccessLog, LicenceKey, onedayPassword, Nothing)
    End Sub

    ''' <summary>
    ''' 009 の設定 (バックアップ先ひとつ分) を 003 の形にする
    ''' </summary>
    Private Sub ToSettingXML(ByVal tSettingMain As typSettingMain, ByVal backupToFolder As String, ByVal tSeparateSettings As typSeparateSettings,
                             ByRef main As clsSettingMain, ByRef sep As clsSeparateSettings)
        ' Builds a main setting that carries only the hidden-file option, the excluded folders and
        ' one separate-file entry whose Dst is the given backup folder.
        main = New clsSettingMain
        main.Initialize()
        main.ExceptHideFile = tSettingMain.IsRejectHideFile
        main.ExceptFolder = New List(Of String)(tSettingMain.RejectFolderName)
        main.tSeparateFile = New List(Of clsSeparateFile)
        Dim dst As New clsSeparateFile
        dst.Initialize()
        dst.Dst = backupToFolder
        main.AddSeparateFile(dst)

        ' At the separate-settings level only FileVersion and MediaType are carried over, and each
        ' typSetting becomes one folder-kind clsSetting.
        sep = New clsSeparateSettings With {.FileVersion = tSeparateSettings.FileVersion, .MediaType = tSeparateSettings.MediaType, .tSetting = New List(Of clsSetting)}
        For Each t As typSetting In tSeparateSettings.tSetting
            Dim s As New clsSetting
            s.Initialize(CommonVB.CommonFunc.enmBackupKind.Folder)
            ' Entries in DEL mode stay in the list and get IsDoAct False.
            s.IsDoAct = (t.DoAct <> enmActMode.DEL)
            ' 自分の共有「<共有名>\…」は「\\コンピュータ\共有名\…」
            If t.BackupObject.StartsWith("<") AndAlso t.BackupObject.IndexOf(">") > 0 Then
                ' For example, "<docs>\sub" on a machine named PC1 becomes "\\PC1\docs\sub":
                ' Substring(1) drops the leading "<" and every ">" is removed.
                s.BackupObject = "\\" & Environment.MachineName & "\" & t.BackupObject.Substring(1).Replace(">", "")
                s.myShare = True
            Else
                s.BackupObject = t.BackupObject
            End If
            ' keyLog becomes logPrefix, which clsCheckMedia uses together with BackupObject to
            ' pair PC entries with media entries.
            s.logPrefix = t.keyLog
            s.RejectFolder = New List(Of String)(t.RejectFolder)
            s.RejectFile = New List(Of String)(t.RejectFile)
            s.IsCompress = t.IsCompress
            s.IsEncryption = t.IsEncryption
            s.PassPhrase = t.PassPhrase
            sep.AddSetting(s)
        Next
    End Sub

    ''' <summary>
    ''' 旧来の初期化のとき、この PC の設定は渡されたもの、メディアの設定はバックアップ先の LB\$AFS (009 の形) から読む
    ''' </summary>
    ''' <returns>旧来の初期化の場合 True</returns>
    Private Function ReadConfigOld() As Boolean
        ' Nothing means the newer Init was used, so the caller must read the configuration another
        ' way.
        If _SettingMainOld Is Nothing Then Return False
        _SettingMainPC = _SettingMainOld.CloneCopy
        _SeparateSettingsPC = {_SeparateSettingsOld.CloneCopy}
        ' The media settings come from the LB\$AFS folder under the destination currently shown in
        ' cmbSelBackupSet.
        Dim pathMedia As String = IO.Path.Combine(cmbSelBackupSet.Text, "LB\$AFS")
        Dim tMain As New typSettingMain
        Dim tSepa() As typSeparateSettings = Nothing
        If Not New ReadWriteSettingFiles.ReadWriteSettingFiles(pathMedia, _LogPath).Read(pathMedia, True, tMain, tSepa) Then
            MessageBox.Show(Me, "設定ファイルの読込みに失敗しました。" & vbCrLf & pathMedia, CommonVB.CommonFunc.TITLE_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On a read failure the error is shown but True is still returned, meaning the legacy
            ' path was taken, and _SettingMain and _SeparateSettings are left as they were.
            Return True
        End If
        Dim sep As clsSeparateSettings = Nothing
        ' Media settings go through the same conversion, with the selected destination as the
        ' backup folder, and only tSepa(0) is used.
        ToSettingXML(tMain, cmbSelBackupSet.Text, tSepa(0), _SettingMain, sep)
        _SeparateSettings = {sep}
        Return True
    End Function

    ''' <summary>
    ''' この PC のバックアップ元の Linux のパス「/x」を、この画面が読むドライブのパス「C:\x」(バックアップ先では「LD\&lt;世代&gt;\C\x」) とする。
    ''' 元の場所へ戻すときは RestoreOrDelete が「/x」に戻す
    ''' </summary>
    Private Shared Sub ToDrivePath(ByVal sepa() As clsSeparateSettings)
        ' Changes the array's entries in place. For example, "/home/data" becomes "C:\home\data",
        ' while paths that don't start with "/" (drive or UNC paths) are left as they are.
        For Each sep As clsSeparateSettings In sepa
            For Each s As clsSetting In sep.tSetting
                If s.BackupObject.StartsWith("/") Then s.BackupObject = "C:" & s.BackupObject.Replace("/", "\")
            Next
        Next
    End Sub

    ''' <summary>
    ''' Stores the agent's reply; WaitAgentForRestore stops waiting as soon as this value is 0.
    ''' </summary>
    Public Sub SetRstResult(ByVal iRet As Integer)
        _RstResult = iRet
    End Sub

    ''' <summary>
    ''' Setting True ends the wait in WaitAgentForRestore.
    ''' </summary>
    Public Sub SetRstReady(ByVal IsReady As Boolean)
        _RstReady = IsReady
    End Sub

    ''' <summary>
    ''' リストアの開始をエージェントへ知らせ、バックアップ中ならその終わり (準備完了) まで待つ。
    ''' 知らせられなかった場合 (エージェントが動いていない) はそのまま始める
    ''' </summary>
    Private Sub WaitAgentForRestore()
        Dim isOK As Boolean = False
        ' Both fields are reset before the event is raised so that replies left over from an
        ' earlier restore cannot end this wait.
        _RstResult = -1
        _RstReady = False
        RaiseEvent SendRST(isOK)
        ' isOK stays False when no handler sent the notice, and the restore then starts at once.
        If Not isOK Then Return
        Dim timeLimit As Date = Now.AddSeconds(RST_WAIT)
        ' The loop ends when readiness is signalled, the reply is 0, or 60 seconds pass. A reply
        ' of 1 or -1 keeps it waiting, and a timeout returns normally, so the restore proceeds
        ' anyway.
        While Not _RstReady AndAlso _RstResult <> 0 AndAlso Now < timeLimit
            ' DoEvents keeps this thread's message loop running during the wait, so the form stays
            ' responsive, and Sleep(50) keeps the polling from spinning.
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
    End Sub
End Class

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
        Dim main As New clsSettingMain
        main.Initialize()
        main.ExceptHideFile = tSettingMain.IsRejectHideFile
        main.ExceptFolder = New List(Of String)(tSettingMain.RejectFolderName)
        main.tSeparateFile = New List(Of clsSeparateFile)
        Dim dst As New clsSeparateFile
        dst.Initialize()
        dst.Dst = backupToFolder
        main.AddSeparateFile(dst)

        Dim sep As New clsSeparateSettings With {.FileVersion = tSeparateSettings.FileVersion, .MediaType = tSeparateSettings.MediaType, .tSetting = New List(Of clsSetting)}
        For Each t As typSetting In tSeparateSettings.tSetting
            Dim s As New clsSetting
            s.Initialize(CommonVB.CommonFunc.enmBackupKind.Folder)
            s.IsDoAct = (t.DoAct <> enmActMode.DEL)
            ' 自分の共有「<共有名>\…」は「\\コンピュータ\共有名\…」
            If t.BackupObject.StartsWith("<") AndAlso t.BackupObject.IndexOf(">") > 0 Then
                s.BackupObject = "\\" & Environment.MachineName & "\" & t.BackupObject.Substring(1).Replace(">", "")
                s.myShare = True
            Else
                s.BackupObject = t.BackupObject
            End If
            s.logPrefix = t.keyLog
            s.RejectFolder = New List(Of String)(t.RejectFolder)
            s.RejectFile = New List(Of String)(t.RejectFile)
            s.IsCompress = t.IsCompress
            s.IsEncryption = t.IsEncryption
            s.PassPhrase = t.PassPhrase
            sep.AddSetting(s)
        Next
        Init(mode, pathSet, pathLog, main, {sep}, AccessLog, LicenceKey, onedayPassword, Nothing)
    End Sub

    Public Sub SetRstResult(ByVal iRet As Integer)
        _RstResult = iRet
    End Sub

    Public Sub SetRstReady(ByVal IsReady As Boolean)
        _RstReady = IsReady
    End Sub

    ''' <summary>
    ''' リストアの開始をエージェントへ知らせ、バックアップ中ならその終わり (準備完了) まで待つ。
    ''' 知らせられなかった場合 (エージェントが動いていない) はそのまま始める
    ''' </summary>
    Private Sub WaitAgentForRestore()
        Dim isOK As Boolean = False
        _RstResult = -1
        _RstReady = False
        RaiseEvent SendRST(isOK)
        If Not isOK Then Return
        Dim timeLimit As Date = Now.AddSeconds(RST_WAIT)
        While Not _RstReady AndAlso _RstResult <> 0 AndAlso Now < timeLimit
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
    End Sub
End Class

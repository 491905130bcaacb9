Imports ReadWriteSettingFiles.ReadWriteSettingFiles
Imports CommonVB.CommonFunc

''' <summary>
''' Round-trips the pipe-delimited .cfg settings, the media copy and malformed common.cfg input.
''' </summary>
Public Class ReadWriteSettingFilesTests

    ''' <summary>バックアップ先ひとつ、バックアップ元ひとつの設定</summary>
    Private Shared Sub MakeSettings(ByVal dst As String, ByRef main As typSettingMain, ByRef sepa() As typSeparateSettings)
        main.Initialize()
        main.SaveLogInterval = 14
        main.IsOneGeneration = True
        main.RejectFileName.Add("*.tmp")
        Dim f As New typSeparateFile
        f.Initialize()
        f.FileName = "1234abcd_20260101000000.cfg"
        f.BackupToFolder = dst
        f.index = 1
        main.AddSeparateFile(f)

        ReDim sepa(0)
        sepa(0).Initialize()
        sepa(0).FileName = f.FileName
        Dim s As New typSetting
        s.Initialize()
        s.DoAct = enmActMode.OP
        s.SetBackupObject("/home/user/docs")
        ' The log key comes from GetMaxKey; for the first setting it reads back as "L00000001".
        s.keyLog = sepa(0).GetMaxKey(s)
        s.BackupKindFolder = enmBackupKindFolder.BACKUP_TO_SCHEDULE
        s.SaveGeneration = 5
        s.IsEncryption = True
        ' The passphrase is stored encrypted, and the read-back check decrypts it to "secret".
        s.SetPassphrase(DoEncryptPassphrase("secret"))
        s.RejectFolder.Add("cache")
        s.DayOfWeek(1).Add("09")
        ' The quoted path and its argument are split on read into ScriptBefore "/opt/before.sh"
        ' and ArgBefore "-v".
        s.SetInfoOfExecuteScript("""/opt/before.sh"" -v", "", "dom", "user", "pw")
        sepa(0).AddSetting(s)
    End Sub

    <Fact>
    Public Sub WrittenSettingsReadBack()
        Using dir As New TestFolder
            Dim main As New typSettingMain, sepa() As typSeparateSettings = Nothing
            MakeSettings(Path.Combine(dir.Path, "dst"), main, sepa)
            Dim rw As New ReadWriteSettingFiles.ReadWriteSettingFiles(dir.Path, dir.Path)
            ' まだない設定フォルダ (区切りで終わらない) はそれ自体が作られる
            Dim setPath As String = Path.Combine(dir.Path, "set")
            ' The folder path has no trailing separator, and Write creates it.
            Assert.True(rw.Write(setPath, True, main, sepa))

            Dim rMain As New typSettingMain, rSepa() As typSeparateSettings = Nothing
            Assert.True(rw.Read(setPath, True, rMain, rSepa))
            Assert.Equal(14, rMain.SaveLogInterval)
            Assert.True(rMain.IsOneGeneration)
            Assert.Contains("*.tmp", rMain.RejectFileName)
            Assert.Equal(main.tSeparateFile(0).BackupToFolder, rMain.tSeparateFile(0).BackupToFolder)
            Dim r As typSetting = rSepa(0).tSetting(0)
            Dim s As typSetting = sepa(0).tSetting(0)
            ' The read-back setting compares equal to the one written.
            Assert.True(r.Compare(s, True))
            Assert.Equal(enmActMode.OP, r.DoAct)
            Assert.Equal("/home/user/docs", r.BackupObject)
            Assert.Equal("L00000001", r.keyLog)
            Assert.Equal("secret", DoDecryptPassphrase(r.PassPhrase))
            Assert.Equal({"cache"}, r.RejectFolder)
            Assert.Equal({"09"}, r.DayOfWeek(1))
            ' スケジュールの時刻が違えば同じ設定ではない
            r.DayOfWeek(1)(0) = "10"
            Assert.False(r.Compare(s, True))
            Assert.Equal("/opt/before.sh", r.ScriptBefore)
            Assert.Equal("-v", r.ArgBefore)
            ' スクリプト実行ユーザーのパスワードは EzCrypt で戻る
            Dim pw(r.ExecutePass.Length - 1) As Byte
            EzCrypt(r.ExecutePass, pw(0))
            Assert.Equal("pw", Text.Encoding.ASCII.GetString(pw))
        End Using
    End Sub

    <Fact>
    Public Sub MediaCopyCarriesOnlyItsDestinationAndAChallengeCode()
        Using dir As New TestFolder
            Dim dst As String = Path.Combine(dir.Path, "dst")
            Directory.CreateDirectory(dst)
            Dim main As New typSettingMain, sepa() As typSeparateSettings = Nothing
            MakeSettings(dst, main, sepa)
            ' A second destination, which must not appear in the media copy of destination 0.
            Dim other As New typSeparateFile
            other.Initialize()
            other.FileName = "other.cfg"
            other.BackupToFolder = Path.Combine(dir.Path, "dst2")
            main.AddSeparateFile(other)
            Dim rw As New ReadWriteSettingFiles.ReadWriteSettingFiles(dir.Path, dir.Path)
            Dim key() As String = {"AAAA", "BBBB", "CCCC", "DDDD"}
            ' The licence key feeds the challenge code that replaces the passphrase on the media.
            rw.LicenceKey = key
            ' 前に失敗したときの長い一時ファイルが残っていても、その後ろは残らない
            For Each strName As String In {"common.cfg", sepa(0).FileName}
                File.WriteAllText(Path.Combine(Path.GetTempPath(), strName), String.Concat(Enumerable.Repeat("F|gone.cfg|/mnt/x|9" & vbCrLf, 200)))
            Next

            ' Writes only destination 0, into LB\$AFS below its BackupToFolder.
            Assert.True(rw.WriteMediaSettings(0, main, sepa, "LB\$AFS"))
            Assert.Equal(1, sepa(0).TotalUpdate)

            Dim media As String = Path.Combine(dst, "LB", "$AFS")
            Dim rMain As New typSettingMain, rSepa() As typSeparateSettings = Nothing
            Assert.True(rw.Read(media, True, rMain, rSepa))
            ' One separate file only: neither "other" nor the stale F lines reach the copy.
            Assert.Single(rMain.tSeparateFile)
            Assert.Equal(1, rSepa(0).TotalUpdate)
            Dim phrase As String = rSepa(0).tSetting(0).PassPhrase
            ' The stored phrase is the challenge code of "secret" with the key; it verifies
            ' "secret" and rejects other text.
            Assert.Equal(ChallengeCode("secret", key), phrase)
            Assert.True(ChallengePassphrase(phrase, "secret"))
            Assert.False(ChallengePassphrase(phrase, "wrong"))
        End Using
    End Sub

    <Fact>
    Public Sub MissingOrBrokenCommonCfg()
        Using dir As New TestFolder
            Dim rw As New ReadWriteSettingFiles.ReadWriteSettingFiles(dir.Path, dir.Path)
            Dim rMain As New typSettingMain, rSepa() As typSeparateSettings = Nothing
            ' No common.cfg gives False.
            Assert.False(rw.Read(dir.Path, True, rMain, rSepa))
            ' 空行があると読めない
            File.WriteAllText(Path.Combine(dir.Path, "common.cfg"), "C|0|0|0|30|" & vbCrLf & vbCrLf & "E|x" & vbCrLf)
            ' A malformed file throws instead of returning False.
            Assert.Throws(Of ApplicationException)(Function() rw.Read(dir.Path, True, rMain, rSepa))
            ' 一覧にあってファイルのない個別設定は空のまま
            Dim other As String = Directory.CreateDirectory(Path.Combine(dir.Path, "other")).FullName
            ' The F record names gone.cfg, which does not exist in this folder.
            File.WriteAllText(Path.Combine(other, "common.cfg"), "C|0|0|0|30|" & vbCrLf & "F|gone.cfg|/mnt/x|1" & vbCrLf)
            Assert.True(rw.Read(other, True, rMain, rSepa))
            Assert.Equal("", rSepa(0).FileName)
            ' The folder field of that F record is still collected into RejectFolderName.
            Assert.Contains("/mnt/x", rMain.RejectFolderName)
        End Using
    End Sub

End Class

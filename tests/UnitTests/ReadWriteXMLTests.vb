Imports ReadWriteXML.ReadWriteConfigXML
Imports CommonVB

''' <summary>
''' Round-trips the XML configuration and checks the merging of duplicates and the missing-file
''' error.
''' </summary>
Public Class ReadWriteXMLTests

    ''' <summary>サーバー版の設定: バックアップ先ひとつにフォルダのタスクひとつ</summary>
    Private Shared Sub MakeSettings(ByRef main As clsSettingMain, ByRef sepa() As clsSeparateSettings)
        main = New clsSettingMain
        main.Initialize(enmMode.ForFS)
        main.LogSaveDays = 60
        main.GenFreeProceed = True
        main.backupACScheduleTime = "12:30"
        Dim dst As New clsSeparateFile
        dst.Initialize()
        dst.Dst = "/mnt/backup"
        main.AddSeparateFile(dst)

        ReDim sepa(0)
        sepa(0) = New clsSeparateSettings
        sepa(0).Initialize(enmMode.ForFS)
        sepa(0).MediaType = CommonFunc.enmMediaType.Network
        Dim task As New clsSetting
        task.Initialize(CommonFunc.enmBackupKind.Folder)
        task.BackupObject = "/srv/share/docs"
        task.BackupMode = CommonFunc.enmBackupMode.SaveInBackupgen
        task.SaveGeneration = 7
        task.RejectFolder.Add("tmp")
        task.SchduleMode = 1
        task.DayOfWeek(2).Add("10:00")
        task.IsEncryption = True
        ' Set in plain text here; it reads back as "secret".
        task.PassPhrase = "secret"
        task.scriptPrePath = "/opt/pre.sh"
        sepa(0).AddSetting(task)
    End Sub

    <Fact>
    Public Sub WrittenSettingsReadBack()
        Using dir As New TestFolder
            Dim main As clsSettingMain = Nothing, sepa() As clsSeparateSettings = Nothing
            MakeSettings(main, sepa)
            Dim rw As New ReadWriteXML.ReadWriteConfigXML(dir.Path, dir.Path, enmMode.ForFS, New AccessLog.AccessLog(dir.Path))
            Dim errMsg As String = ""
            Dim media As String = Path.Combine(dir.Path, "RI", "$AFS")
            ' 設定ファイルのないメディアへはバックアップ先ごと書く
            Assert.True(rw.Write(media, main, sepa, errMsg, True, 0), errMsg)

            Dim rMain As clsSettingMain = Nothing, rSepa() As clsSeparateSettings = Nothing
            Assert.True(rw.Read(media, rMain, rSepa, errMsg), errMsg)
            ' Main and per-destination settings compare equal after the round trip.
            Assert.True(main.Compare(rMain))
            Assert.True(sepa(0).Compare(rSepa(0)))
            Dim r As clsSetting = rSepa(0).tSetting(0)
            ' The first task is given log prefix "00001".
            Assert.Equal("00001", r.logPrefix)
            Assert.Equal({"10:00"}, r.DayOfWeek(2))
            Assert.Equal("secret", r.PassPhrase)
            Assert.Equal("/opt/pre.sh", r.scriptPrePath)
            Assert.Equal(CommonFunc.enmMediaType.Network, rSepa(0).MediaType)

            ' 主設定だけの書き込みはバックアップ先を残す
            rMain.LogSaveDays = 10
            Assert.True(rw.Write(media, rMain, rSepa, errMsg, False, -1), errMsg)
            ' Reads into the original variables, replacing their contents.
            Assert.True(rw.Read(media, main, sepa, errMsg), errMsg)
            ' 10UI because LogSaveDays is an unsigned integer.
            Assert.Equal(10UI, main.LogSaveDays)
            Assert.Equal("/srv/share/docs", sepa(0).tSetting(0).BackupObject)
        End Using
    End Sub

    <Fact>
    Public Sub ReadMergesDuplicateSourcesAndMissingFileFails()
        Using dir As New TestFolder
            Dim main As clsSettingMain = Nothing, sepa() As clsSeparateSettings = Nothing
            MakeSettings(main, sepa)
            ' The twin differs only in the case of its path.
            Dim twin As clsSetting = sepa(0).tSetting(0).CloneCopy
            twin.BackupObject = "/SRV/share/docs"
            sepa(0).AddSetting(twin)
            Dim rw As New ReadWriteXML.ReadWriteConfigXML(dir.Path, dir.Path, enmMode.ForFS, New AccessLog.AccessLog(dir.Path))
            Dim errMsg As String = ""
            Assert.True(rw.Write(dir.Path, main, sepa, errMsg, False, -1), errMsg)

            ' 重複したバックアップ元は一つにまとめられ、ファイルも書き直される
            Assert.True(rw.Read(dir.Path, main, sepa, errMsg), errMsg)
            Assert.Single(sepa(0).tSetting)
            ' The rewritten AirBackFS.xml now holds one task element.
            Assert.Equal(1, Xml.Linq.XDocument.Load(Path.Combine(dir.Path, "AirBackFS.xml")).Descendants("task").Count)

            ' A folder without the file gives False and an error text.
            Assert.False(rw.Read(Path.Combine(dir.Path, "none"), main, sepa, errMsg))
            Assert.StartsWith("設定ファイルがない", errMsg)
        End Using
    End Sub

End Class

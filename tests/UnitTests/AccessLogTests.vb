Imports AccessLog.AccessLog

Public Class AccessLogTests

    <Fact>
    Public Sub WrittenEntriesReadBackForwardsAndNewestFirst()
        Using dir As New TestFolder
            Dim log As New AccessLog.AccessLog(dir.Path)
            Dim day As Date = Now
            ' The optional arguments in the middle are skipped, and the tenth argument is the
            ' source file name, as the reverse read of the third record shows.
            log.WriteLog(enmLogKind.OPERATION, day, enmMessageLevel.INFO, "prog", "first", , , , , "src1")
            log.WriteLog(enmLogKind.OPERATION, day, enmMessageLevel.Warning, "prog", "second", 12, 0, 0, "set", "src2", "dst2")
            log.WriteLog(enmLogKind.OPERATION, day, enmMessageLevel.ERR, "prog", "third", 3, 0, 0, "", "失敗")

            Dim recs() As typLogRecordVar = Nothing
            Dim last As Long
            ' Reading from position 0 returns every record of today's operation file in the order
            ' written, and last receives the position where the read stopped.
            log.ReadLogVar(enmLogKind.OPERATION, 0, recs, last)
            Assert.Equal({"first", "second", "third"}, recs.Select(Function(r) r.GeneratedPart))
            ' Levels come back as digit strings: INFO as 0, Warning as 1 and ERR as 3.
            Assert.Equal({"0", "1", "3"}, recs.Select(Function(r) r.MessageLevel))
            ' Error code 12 is read back zero-padded to four digits.
            Assert.Equal("0012", recs(1).ErrorCode)
            Assert.Equal("dst2", recs(1).DstFileName)

            Dim rev() As typLogRecordVar = Nothing
            Dim readLast As Long
            ' The yyyyMMdd string chooses the day's file, and True means it was found; the records
            ' then come newest first.
            Assert.True(log.ReadLogVarReverse(enmLogKind.OPERATION, day.ToString("yyyyMMdd"), 10, 0, readLast, rev))
            Assert.Equal({"third", "second", "first"}, rev.Select(Function(r) r.GeneratedPart))
            Assert.Equal("失敗", rev(0).SrcFileName)
            ' ファイルの先頭 (BOM の後) の記録の日時も、ほかの記録と同じ形で読める
            Assert.Equal(rev(0).DateEvent, rev(2).DateEvent)
        End Using
    End Sub

    <Fact>
    Public Sub EachDayAndRestoreKeyHasItsOwnFile()
        Using dir As New TestFolder
            Dim log As New AccessLog.AccessLog(dir.Path)
            Dim today As Date = Now
            log.WriteLog(enmLogKind.OPERATION, today.AddDays(-1), enmMessageLevel.INFO, "prog", "yesterday")
            log.WriteLog(enmLogKind.OPERATION, today, enmMessageLevel.INFO, "prog", "today")
            ' AllUser with restore key 0001 goes to rt_0001_<day>.log, and it is read back below
            ' as RESTORE by passing logKey LD0001.
            log.WriteLog(enmLogKind.AllUser, today, enmMessageLevel.INFO, "prog", "restore", 1, 0, 0, "set", "a", "b", "0001", "LD0001")
            ' バックアップログはここでは書かない
            log.WriteLog(enmLogKind.BACKUP, today, enmMessageLevel.INFO, "prog", "backup")

            Dim recs() As typLogRecordVar = Nothing
            Dim last As Long
            log.ReadLogVar(enmLogKind.OPERATION, 0, recs, last, , today.AddDays(-1).ToString("yyyyMMdd"))
            Assert.Equal({"yesterday"}, recs.Select(Function(r) r.GeneratedPart))
            Assert.True(File.Exists(Path.Combine(dir.Path, "rt_0001_" & today.ToString("yyyyMMdd") & ".log")))
            log.ReadLogVar(enmLogKind.RESTORE, 0, recs, last, logKey:="LD0001")
            Assert.Equal({"restore"}, recs.Select(Function(r) r.GeneratedPart))
            ' There are exactly three files (yesterday's and today's operation logs and the
            ' restore log), which confirms that the BACKUP write created none.
            Assert.Equal(3, Directory.GetFiles(dir.Path).Length)
            ' 読み終えた位置から先は新しい行だけ
            log.ReadLogVar(enmLogKind.OPERATION, 0, recs, last)
            log.WriteLog(enmLogKind.OPERATION, today, enmMessageLevel.INFO, "prog", "later")
            ' last is both the start position and the ByRef end position, so only lines written
            ' after the previous read come back.
            log.ReadLogVar(enmLogKind.OPERATION, 0, recs, last, last)
            Assert.Equal({"later"}, recs.Select(Function(r) r.GeneratedPart))
            ' ない日のログは読めない
            Dim rev() As typLogRecordVar = Nothing
            Assert.False(log.ReadLogVarReverse(enmLogKind.OPERATION, "20000101", 10, 0, last, rev))
        End Using
    End Sub

    <Fact>
    Public Sub MessagesComeFromTheResources()
        Dim folder As String = ""
        Dim log As New AccessLog.AccessLog(folder)
        ' The folder argument is ByRef, and an empty string is replaced by the temp path.
        Assert.Equal(Path.GetTempPath(), folder)
        Assert.Equal("エラー", log.rm.GetString("E"))
        Assert.Equal("リストアを中止しました。", log.GetCodeToMsgFromResource("3"))
        Assert.NotEqual("", log.GetCodeToMsgFromOS("2"))
    End Sub

End Class

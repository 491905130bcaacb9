Imports System.Windows.Forms
Imports CommonVB

''' <summary>
''' Covers list sorting, drive listing, backup path conversion and reading of the secret-folder
''' configuration.
''' </summary>
Public Class CommonVBTests

    ''' <summary>
    ''' The key is stored as the Name of the first subitem; the Name1 test uses it to rank folders
    ''' before files.
    ''' </summary>
    Private Shared Function Item(ByVal key As String, ByVal text As String) As ListViewItem
        Dim lvi As New ListViewItem(text)
        lvi.SubItems(0).Name = key
        Return lvi
    End Function

    ''' <summary>
    ''' Sorts the array in place with the comparer and returns the item texts, comma-separated.
    ''' </summary>
    Private Shared Function Sorted(ByVal comparer As ListViewItemComparer, ByVal ParamArray items() As ListViewItem) As String
        Array.Sort(items, comparer)
        Return String.Join(",", items.Select(Function(i) i.Text))
    End Function

    <Fact>
    Public Sub SizeColumnSortsByNumberNotText()
        Dim cmp As New ListViewItemComparer(0, SortOrder.Ascending, ListViewItemComparer.enmSortItem.Size)
        ' A text sort would give "100 KB,12 KB,5 KB"; a numeric sort ascending gives 5, 12, 100.
        Assert.Equal("5 KB,12 KB,100 KB", Sorted(cmp, Item("", "12 KB"), Item("", "100 KB"), Item("", "5 KB")))
        cmp = New ListViewItemComparer(0, SortOrder.Descending, ListViewItemComparer.enmSortItem.Size)
        Assert.Equal("100 KB,12 KB,5 KB", Sorted(cmp, Item("", "12 KB"), Item("", "100 KB"), Item("", "5 KB")))
    End Sub

    <Fact>
    Public Sub NameColumnPutsFoldersBeforeFiles()
        ' 名前列のキーはフォルダ "0"、ファイル "1"
        Dim cmp As New ListViewItemComparer(0, SortOrder.Ascending, ListViewItemComparer.enmSortItem.Name1)
        ' Keys "0" rank first, so "b" and "z" sort by name before the "1" item "a.txt".
        Assert.Equal("b,z,a.txt", Sorted(cmp, Item("1", "a.txt"), Item("0", "z"), Item("0", "b")))
    End Sub

    <Fact>
    Public Sub DriveListHoldsTheRootDrive()
        Dim drives As Collection = SingletonDrives.GetInstance().DriveNames()
        ' The root of the temp path, for example "C:\" or "/".
        Dim root As String = IO.Path.GetPathRoot(IO.Path.GetTempPath())
        Assert.Contains(root, drives.Cast(Of String))
        Dim reverse As Collection = SingletonDrives.GetInstance().DriveNamesReverse()
        ' The reverse list must be exactly the forward list reversed.
        Assert.Equal(drives.Cast(Of String).Reverse(), reverse.Cast(Of String))
    End Sub

    <Fact>
    Public Sub BackupTreePathsFollowTheSourceKind()
        ' バックアップ先の RI\$AFS\<LD|NP|SP|SF>\<世代>\ の下に置くパス
        Assert.Equal("C\data\a", CommonFunc.ChangeShareToBackupPath("C:\data\a"))
        Assert.Equal("pc\share\a", CommonFunc.ChangeShareToBackupPath("\\pc\share\a"))
        ' シークレットフォルダーの共有名は SF の下の相対パスのまま
        Assert.Equal("keiri", CommonFunc.ChangeShareToBackupPath("keiri"))
        ' The lookup is case-insensitive ("sp" gives SP); unknown text gives Nan.
        Assert.Equal(CommonFunc.enmRX77SourceType.SP, CommonFunc.ChgRx77SourceType("sp"))
        Assert.Equal(CommonFunc.enmRX77SourceType.Nan, CommonFunc.ChgRx77SourceType("XX"))
        ' A root keeps its trailing backslash; any other path loses it.
        Assert.Equal("D:\", CommonFunc.ChangeWithoutEndOfYen("D:\"))
        Assert.Equal("D:\bk", CommonFunc.ChangeWithoutEndOfYen("D:\bk\"))
    End Sub

    <Fact>
    Public Sub SecretFolderListIsReadFromTheConfigurationDatabaseThroughTheHelperProgram()
        Dim db As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "RI", "SecretFolderFS", "config", "sffs.cfg")
        Directory.CreateDirectory(IO.Path.GetDirectoryName(db))
        Using conn As New Data.SQLite.SQLiteConnection("Data Source=" & db)
            conn.Open()
            Dim cmd As Data.SQLite.SQLiteCommand = conn.CreateCommand
            cmd.CommandText = "CREATE TABLE config (logfolder TEXT); CREATE TABLE folders (nick_name TEXT, share_folder TEXT, share_name TEXT, enabled TEXT, disp_order INTEGER);" &
                              "INSERT INTO config VALUES ('D:\SFS\log'); INSERT INTO folders VALUES ('経理', 'D:\keiri', 'keiri', '1', 2), ('総務', 'D:\soumu', 'soumu', '9', 1);"
            cmd.ExecuteNonQuery()
        End Using
        ' Releases the pooled connection so that the file is no longer held open, before the code
        ' under test reads it and before it is deleted.
        Data.SQLite.SQLiteConnection.ClearAllPools()
        Dim list As List(Of CommonFunc.typSecretFolderInfo) = Nothing
        Dim errTitle As String = ""
        Try
            Assert.True(CommonFunc.IsInstalledSfs())
            Assert.True(CommonFunc.GetSecretFolderInfo(list, errTitle, ""), errTitle)
            ' Rows come back ordered by disp_order, so soumu (1) comes before keiri (2). Enabled
            ' '1' reads as True and '9' as False.
            Assert.Equal({"総務 soumu False", "経理 keiri True"}, list.Select(Function(i) i.NickName & " " & i.ShareName & " " & i.Enabled))
        Finally
            ' Deleted in Finally, so the checks for a missing database below run even if an
            ' assertion above fails.
            File.Delete(db)
        End Try
        ' データベースがなければ、一覧は取れない
        Assert.False(CommonFunc.IsInstalledSfs())
        Assert.False(CommonFunc.GetSecretFolderInfo(list, errTitle, ""))
        Assert.Equal("シークレットフォルダーの情報を取得できませんでした。", errTitle)
    End Sub

End Class

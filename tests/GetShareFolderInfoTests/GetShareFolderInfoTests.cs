/*
 * Runs GetShareFolderInfoFromSqlite.exe under mono as a child process in a fresh temporary working
 * directory, after seeding a SQLite config database at the fixed path the program reads by
 * default. Each test builds the database, runs the program, then checks the exit code and the
 * list.dat it writes. All tests share that database path, so the constructor and Dispose delete it
 * around every test.
 */
using System;
using System.Data.SQLite;
using System.Diagnostics;
using System.IO;
using Xunit;

namespace GetShareFolderInfoTests
{
    /// <summary>
    /// 011 GetShareFolderInfoFromSqlite.exe を別プロセス (mono) で動かす。設定データベースはプログラムと同じ
    /// CommonApplicationData\RI\SecretFolderFS\config\sffs.cfg に作る
    /// </summary>
    public class GetShareFolderInfoTests : IDisposable
    {
        /// <summary>
        /// Shared by every test instance, unlike dir, which is unique per instance.
        /// </summary>
        private static readonly String dbPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "RI", "SecretFolderFS", "config", "sffs.cfg");
        private readonly String dir = Path.Combine(Path.GetTempPath(), "ut_" + Guid.NewGuid().ToString("N"));

        public GetShareFolderInfoTests()
        {
            Directory.CreateDirectory(dir);
            // Deleting first lets the no-database test start without a leftover file.
            if (File.Exists(dbPath)) File.Delete(dbPath);
        }

        public void Dispose()
        {
            if (File.Exists(dbPath)) File.Delete(dbPath);
            Directory.Delete(dir, true);
        }

        private int Run(String inOption = "")
        {
            // inOption is joined straight onto "-o list.dat", so a non-empty value must end with a
            // space: "-i other.cfg " gives "-i other.cfg -o list.dat". Relative paths resolve
            // inside dir.
            ProcessStartInfo info = new ProcessStartInfo("mono", "\"" + Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "GetShareFolderInfoFromSqlite.exe") + "\" " + inOption + "-o list.dat");
            info.UseShellExecute = false;
            info.WorkingDirectory = dir;
            using (Process p = Process.Start(info))
            {
                p.WaitForExit();
                return p.ExitCode;
            }
        }

        private static void CreateDatabase(String path, String logFolder)
        {
            Directory.CreateDirectory(Path.GetDirectoryName(path));
            using (SQLiteConnection conn = new SQLiteConnection("Data Source=" + path))
            {
                conn.Open();
                SQLiteCommand cmd = conn.CreateCommand();
                // Rows are inserted in reverse of disp_order, and enabled '9' marks a disabled
                // folder, so the output checks both ordering and the disabled value.
                cmd.CommandText = "CREATE TABLE config (logfolder TEXT); CREATE TABLE folders (nick_name TEXT, share_folder TEXT, share_name TEXT, enabled TEXT, disp_order INTEGER);" +
                                  "INSERT INTO config VALUES (@log);" +
                                  "INSERT INTO folders VALUES ('経理', 'D:\\keiri', 'keiri', '1', 2), ('総務', 'D:\\soumu', 'soumu', '9', 1);";
                cmd.Parameters.AddWithValue("@log", logFolder);
                cmd.ExecuteNonQuery();
            }
            // Drops pooled connections, so no open handle should block deleting the file in
            // Dispose.
            SQLiteConnection.ClearAllPools();
        }

        [Fact]
        public void WritesTheLogFolderAndTheFoldersInDisplayOrderWithADisabledOneAs9()
        {
            CreateDatabase(dbPath, "D:\\SFS\\log");

            // 終了コード 1 が成功
            Assert.Equal(1, Run());
            // Log folder first, then tab-separated rows by disp_order: 総務 (1) before 経理 (2).
            Assert.Equal(new[] { "D:\\SFS\\log", "総務\tD:\\soumu\tsoumu\t9", "経理\tD:\\keiri\tkeiri\t1" }, File.ReadAllLines(Path.Combine(dir, "list.dat")));
        }

        [Fact]
        public void WithoutTheDatabaseLogsAndEndsWithNothingWritten()
        {
            Assert.Equal(0, Run());
            Assert.False(File.Exists(Path.Combine(dir, "list.dat")));
            Assert.Contains("Not exists inFile", File.ReadAllText(Path.Combine(dir, "GetShareFolderInfo.log")));
        }

        [Fact]
        public void TheInputOptionReadsTheDatabaseItNames()
        {
            CreateDatabase(dbPath, "D:\\SFS\\log");
            // A different log folder shows which database was read.
            CreateDatabase(Path.Combine(dir, "other.cfg"), "E:\\log");

            Assert.Equal(1, Run("-i other.cfg "));
            Assert.Equal("E:\\log", File.ReadAllLines(Path.Combine(dir, "list.dat"))[0]);
        }
    }
}

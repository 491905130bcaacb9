/*
 * Reads share-folder settings from a SQLite database and writes them to a tab-separated text file.
 * Main gets the input and output paths from AnalyzeArgs, then queries the config table for the log
 * folder and the folders table in display order through clsSQLiteHelper. It writes the log folder
 * as the first line and one line per folder, with the enabled flag reduced to 9 or 1. The helper
 * methods catch their own exceptions, put the message into the errMsg ref argument, and return -1
 * or null instead. The process exits with code 1 after writing the list and with 0 when the input
 * is missing or a step throws, and WriteLog appends timestamped lines to the log.
 */
using System;
using System.Data;
using System.Data.Common;
using System.Data.SQLite;
using System.IO;
using System.Reflection;

namespace GetShareFolderInfoFromSqlite
{
    public class clsSQLiteHelper
    {
        /// <summary>
        /// Set once by the constructor; every method opens its own connection from it, so an
        /// instance never holds a connection between calls.
        /// </summary>
        private String connectionString = String.Empty;

        /// <summary>
        /// Fails at construction when the file is absent; the connection string carries only the
        /// path, with no other options.
        /// </summary>
        public clsSQLiteHelper(String dbPath)
        {
            if (!File.Exists(dbPath))
            { throw new Exception("db file not exists![" + dbPath + "]"); }
            this.connectionString = "Data Source=" + dbPath;
        }

        /// <summary>
        /// 執行不需傳回值的SQL語法
        /// </summary>
        /// <param name="sql">Sql語法</param>
        /// <param name="parameters">SqlParameter執行參數，如無則給 null</param>
        /// <returns>成功筆數</returns>
        internal Int32 ExecuteNonQuery(String sql, SQLiteParameter[] parameters, ref String errMsg)
        {
            // The command runs inside a transaction that is committed only after ExecuteNonQuery
            // returns; if it throws, Commit is skipped and disposing the transaction rolls it
            // back. The caller gets the affected row count, or -1 with errMsg set, so -1 must be
            // told apart from 0 rows.
            try
            {
                Int32 result = 0;
                using (SQLiteConnection conn = new SQLiteConnection(this.connectionString))
                {
                    conn.Open();
                    using (DbTransaction transaction = conn.BeginTransaction())
                    {
                        using (SQLiteCommand cmd = new SQLiteCommand(conn))
                        {
                            cmd.CommandText = sql;
                            if (parameters != null)
                            {
                                cmd.Parameters.AddRange(parameters);
                            }
                            result = cmd.ExecuteNonQuery();
                        }
                        transaction.Commit();
                    }
                }

                return result;
            }
            catch (Exception e)
            {
                errMsg = e.Message;
                return -1;
            }
        }

        /// <summary>
        /// 建立一個SQLiteDataReader
        /// </summary>
        /// <param name="sql">Sql語法</param>
        /// <param name="parameters">SqlParameter執行參數，如無則給 null</param>
        /// <returns>SQLiteDataReader</returns>
        internal SQLiteDataReader ExecuteReader(String sql, SQLiteParameter[] parameters, ref String errMsg)
        {
            // The connection is not disposed here: it stays open after return and is closed when
            // the caller closes the returned reader, through CommandBehavior.CloseConnection. On
            // an exception the result is null and errMsg holds the message.
            try
            {
                SQLiteConnection conn = new SQLiteConnection(this.connectionString);
                SQLiteCommand cmd = new SQLiteCommand(sql, conn);
                if (parameters != null)
                {
                    cmd.Parameters.AddRange(parameters);
                }
                conn.Open();

                //CommandBehavior.CloseConnection - 當資料讀取器關閉時，相關聯的 Connection 物件也會關閉。
                //http://msdn.microsoft.com/zh-tw/library/system.data.commandbehavior(v=vs.80).aspx
                return cmd.ExecuteReader(CommandBehavior.CloseConnection);
            }
            catch (Exception e)
            {
                errMsg = e.Message;
                return null;
            }
        }

        /// <summary>
        /// 建立一個DataTable
        /// </summary>
        /// <param name="sql">Sql語法</param>
        /// <param name="parameters">SqlParameter執行參數，如無則給 null</param>
        /// <returns>DataTable</returns>
        internal DataTable ExecuteDataTable(String sql, SQLiteParameter[] parameters, ref String errMsg)
        {
            // Fill opens and closes the connection itself, so no Open call is needed; the table is
            // fully loaded and stays usable after the using blocks dispose the connection.
            try
            {
                using (SQLiteConnection conn = new SQLiteConnection(this.connectionString))
                {
                    using (SQLiteCommand cmd = new SQLiteCommand(sql, conn))
                    {
                        if (parameters != null)
                        {
                            cmd.Parameters.AddRange(parameters);
                        }
                        SQLiteDataAdapter da = new SQLiteDataAdapter(cmd);
                        DataTable dt = new DataTable();
                        da.Fill(dt);
                        return dt;
                    }
                }
            }
            catch (Exception e)
            {
                errMsg = e.Message;
                return null;
            }
        }

        /// <summary>
        /// 建立一個DataTable
        /// </summary>
        /// <param name="sql">Sql語法</param>
        /// <param name="parameters">SqlParameter執行參數，如無則給 null</param>
        /// <returns>DataTable</returns>
        internal Object ExecuteScalar(String sql, SQLiteParameter[] parameters, ref String errMsg)
        {
            // The returned Object is the filled DataTable, built as in ExecuteDataTable, so
            // callers must cast it; null with errMsg set on an exception.
            try
            {
                using (SQLiteConnection conn = new SQLiteConnection(this.connectionString))
                {
                    using (SQLiteCommand cmd = new SQLiteCommand(sql, conn))
                    {
                        if (parameters != null)
                        {
                            cmd.Parameters.AddRange(parameters);
                        }
                        SQLiteDataAdapter da = new SQLiteDataAdapter(cmd);
                        DataTable dt = new DataTable();
                        da.Fill(dt);
                        return dt;
                    }
                }
            }
            catch (Exception e)
            {
                errMsg = e.Message;
                return null;
            }
        }

        /// <summary>
        /// 取得資料表結構
        /// </summary>
        /// <returns>所有資料表名稱</returns>
        internal DataTable GetSchema(ref String errMsg)
        {
            try
            {
                // Returns the provider's TABLES metadata collection, one row per table, or null
                // with errMsg set.
                using (SQLiteConnection conn = new SQLiteConnection(connectionString))
                {
                    conn.Open();
                    DataTable dt = conn.GetSchema("TABLES");
                    conn.Close();
                    return dt;
                }
            }
            catch (Exception e)
            {
                errMsg = e.Message;
                return null;
            }
        }
    }

    class Program
    {
        static void Main(string[] args)
        {
            // Declared outside the try so the catch can still log; logFile is assigned before any
            // call that can throw, and errMsg is shared by both queries, so a second failure
            // overwrites the first message.
            String logFile = "";
            String errMsg = "";

            try
            {
                String inFile = "";
                String outFile = "";
                logFile = @".\GetShareFolderInfo.log";

                AnalyzeArgs(args, logFile, ref inFile, ref outFile);

                if (File.Exists(inFile) == false)
                {
                    WriteLog(logFile, "Not exists inFile");
                    // Exit code 0 means nothing was written; a successful run ends with exit code
                    // 1.
                    System.Environment.Exit(0);
                }
                // Removing the previous list first means a run that fails before writing leaves no
                // output file.
                if (File.Exists(outFile)) { File.Delete(outFile); }

                String sqlLogFolder = "SELECT logfolder FROM config";
                String sqlFolders = "SELECT nick_name, share_folder, share_name, enabled FROM folders ORDER BY disp_order";

                if (File.Exists(inFile) == false)
                {
                    WriteLog(logFile, "Not exists db file");
                    return;
                }
                clsSQLiteHelper SqliteLog = new clsSQLiteHelper(inFile);
                clsSQLiteHelper SqliteFolders = new clsSQLiteHelper(inFile);

                // A failed query returns null, so the Rows access below throws and the catch logs
                // both errMsg and the exception message.
                DataTable dtLogFolder = SqliteLog.ExecuteDataTable(sqlLogFolder, null, ref errMsg);
                DataTable dtFolders = SqliteFolders.ExecuteDataTable(sqlFolders, null, ref errMsg);

                // Overwrites the file; StreamWriter with Encoding.UTF8 writes a byte order mark at
                // its start.
                StreamWriter sw = new StreamWriter(outFile, false, System.Text.Encoding.UTF8);

                // Line one is always the log folder: an empty line holds its place when config has
                // no rows, and only the first column of the first row is used.
                if (dtLogFolder.Rows.Count == 0)
                {
                    sw.WriteLine("");
                }
                else
                {
                    sw.WriteLine(dtLogFolder.Rows[0][0].ToString());
                }
                // Columns follow the SELECT order: nick_name, share_folder, share_name, enabled.
                // An enabled value of "9" is kept, and any other value, including NULL (which
                // ToString turns into ""), becomes 1; a row ("a", "D:\x", "x", 0) writes
                // "a\tD:\x\tx\t1".
                for (int f = 0; f < dtFolders.Rows.Count; f++)
                {
                    if (dtFolders.Rows[f][3].ToString() == "9")
                    {
                        sw.WriteLine(dtFolders.Rows[f][0].ToString()
                                            + "\t" + dtFolders.Rows[f][1].ToString()
                                            + "\t" + dtFolders.Rows[f][2].ToString()
                                            + "\t9");
                    }
                    else
                    {
                        sw.WriteLine(dtFolders.Rows[f][0].ToString()
                                            + "\t" + dtFolders.Rows[f][1].ToString()
                                            + "\t" + dtFolders.Rows[f][2].ToString()
                                            + "\t1");
                    }
                }

                sw.Flush();
                sw.Close();

                // Reached only after all rows are written and the file is closed.
                System.Environment.Exit(1);
            }
            catch (Exception ex)
            {
                // The helper's errMsg is logged first because the exception itself may only be a
                // null reference that hides the SQLite error; both lines carry the Program:Main
                // prefix taken by reflection.
                if (errMsg != "") { WriteLog(logFile, MethodInfo.GetCurrentMethod().ReflectedType.Name + ":" + MethodInfo.GetCurrentMethod().Name + ":" + errMsg); }
                WriteLog(logFile, MethodInfo.GetCurrentMethod().ReflectedType.Name + ":" + MethodInfo.GetCurrentMethod().Name + ":" + ex.Message);
                System.Environment.Exit(0);
            }
        }
        private static void AnalyzeArgs(String[] args, String logFile, ref String inFile, ref String outFile)
        {
            try
            {
                // The default input is a fixed file under CommonApplicationData, and the default
                // output lands in the current directory.
                inFile = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + @"\RI\SecretFolderFS\config\sffs.cfg";
                outFile = @".\listShareFolders.dat";
                for (int i = 0; i < args.Length; i++)
                {
                    // -i takes effect only when the next argument is an existing file; otherwise
                    // the default stays without a message. -o accepts any next argument, and a
                    // later flag overrides an earlier one.
                    if (args[i] == "-i" && args.Length > i + 1 && File.Exists(args[i + 1])) { inFile = args[i + 1]; }
                    if (args[i] == "-o" && args.Length > i + 1) { outFile = args[i + 1]; }
                }
            }
            catch (Exception ex)
            {
                WriteLog(logFile, MethodInfo.GetCurrentMethod().ReflectedType.Name + ":" + MethodInfo.GetCurrentMethod().Name + ":" + ex.Message);
            }
        }
        /// <summary>
        /// Appends one "yyyy/MM/dd HH:mm:ss&lt;TAB&gt;message" line per call. Every exception is
        /// swallowed, so logging from a catch block cannot raise a new error.
        /// </summary>
        private static void WriteLog(String logFile, String errMsg)
        {
            try
            {
                StreamWriter sw = new StreamWriter(logFile, true, System.Text.Encoding.UTF8);
                sw.WriteLine(DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") + "\t" + errMsg);
                sw.Flush();
                sw.Close();
            }
            catch { }
        }
    }
}

// Stands in for License.Script, the licence library's database helper: creates a database from
// its script, tests a connection, and dumps a database to a file and loads it back, on MariaDB
// through MySql.Data.
using System;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Text;
using MySql.Data.MySqlClient;

namespace License
{
    public static class Script
    {
        /// <summary>
        /// Creates the database through the master connection when it is missing or has no
        /// project row, runs the script (startupPath\scriptFile) on it, and records the version
        /// in project.
        /// </summary>
        public static void ValidaDatabase(string startupPath, string dbName, int version, string scriptFile, string dbConnection, string masterConnection)
        {
            if (!HasProject(dbConnection))
            {
                Execute(masterConnection, "CREATE DATABASE IF NOT EXISTS " + Quote(dbName) + " CHARACTER SET utf8mb4");
                RunScript(Path.Combine(startupPath, scriptFile), dbConnection);
            }
            SetVersion(dbConnection, version);
        }

        /// <summary>
        /// As ValidaDatabase without the master connection: the database must already exist.
        /// </summary>
        public static void ValidaDatabaseMultiPostazione(string startupPath, string dbName, int version, string scriptFile, string dbConnection)
        {
            if (!HasProject(dbConnection))
            {
                RunScript(Path.Combine(startupPath, scriptFile), dbConnection);
            }
            SetVersion(dbConnection, version);
        }

        public static bool TestConnection(string connection)
        {
            try
            {
                using (var conn = new MySqlConnection(connection))
                {
                    conn.Open();
                    return true;
                }
            }
            catch (Exception)
            {
                return false;
            }
        }

        /// <summary>
        /// Writes folder\dbName_yyyyMMdd_HHmmss.bak, an SQL dump with tables, rows and routines:
        /// by mariadb-dump or mysqldump when one is on the PATH, else by WriteDump.
        /// </summary>
        public static void BackupDatabase(string folder, string dbName, string dbConnection)
        {
            Directory.CreateDirectory(folder);
            // MONO_IOMAP maps '\' in the paths callers join, but the dump program gets them as written.
            string file = Path.Combine(folder, dbName + "_" + DateTime.Now.ToString("yyyyMMdd_HHmmss") + ".bak").Replace('\\', Path.DirectorySeparatorChar);
            string dump = FindProgram("mariadb-dump") ?? FindProgram("mysqldump");
            if (dump == null)
            {
                WriteDump(file, dbConnection);
                return;
            }
            var csb = new MySqlConnectionStringBuilder(dbConnection);
            var psi = new ProcessStartInfo(dump, string.Format(CultureInfo.InvariantCulture,
                "--protocol=tcp -h \"{0}\" -P {1} -u \"{2}\" --routines --triggers --hex-blob --single-transaction --default-character-set=utf8mb4 --result-file=\"{3}\" \"{4}\"",
                csb.Server, csb.Port, csb.UserID, file, dbName));
            psi.UseShellExecute = false;
            psi.RedirectStandardError = true;
            psi.EnvironmentVariables["MYSQL_PWD"] = csb.Password;
            using (var p = Process.Start(psi))
            {
                string err = p.StandardError.ReadToEnd();
                p.WaitForExit();
                if (p.ExitCode != 0)
                {
                    File.Delete(file);
                    throw new Exception("#Backup del database " + dbName + " non riuscito: " + err);
                }
            }
        }

        /// <summary>
        /// Drops and recreates dbName through the master connection, then loads the dump file
        /// into it.
        /// </summary>
        public static void RestoreDatabase(string startupPath, string file, string dbName, string masterConnection)
        {
            string sql = File.ReadAllText(file);
            Execute(masterConnection, "DROP DATABASE IF EXISTS " + Quote(dbName));
            Execute(masterConnection, "CREATE DATABASE " + Quote(dbName) + " CHARACTER SET utf8mb4");
            var csb = new MySqlConnectionStringBuilder(masterConnection) { Database = dbName };
            using (var conn = Open(csb.ConnectionString))
            {
                new MySqlScript(conn, sql).Execute();
            }
        }

        // False when the database or its project table is missing, or project has no row.
        static bool HasProject(string dbConnection)
        {
            try
            {
                using (var conn = new MySqlConnection(dbConnection))
                {
                    conn.Open();
                    return new MySqlCommand("SELECT Versione FROM project", conn).ExecuteScalar() != null;
                }
            }
            catch (MySqlException ex) when (ex.Number == 1146 || (ex.InnerException as MySqlException ?? ex).Number == 1049)
            {
                return false;
            }
        }

        static void RunScript(string path, string dbConnection)
        {
            try
            {
                using (var conn = Open(dbConnection))
                {
                    new MySqlScript(conn, File.ReadAllText(path)).Execute();
                }
            }
            catch (Exception ex)
            {
                throw new Exception("#Creazione del database dallo script " + path + " non riuscita: " + ex.Message, ex);
            }
        }

        static void SetVersion(string dbConnection, int version)
        {
            using (var conn = new MySqlConnection(dbConnection))
            {
                conn.Open();
                var cmd = new MySqlCommand("UPDATE project SET Versione = @v WHERE Versione < @v; " +
                    "INSERT INTO project (Versione) SELECT @v FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM project)", conn);
                cmd.Parameters.AddWithValue("@v", version);
                cmd.ExecuteNonQuery();
            }
        }

        static void Execute(string connection, string sql)
        {
            using (var conn = Open(connection))
            {
                new MySqlCommand(sql, conn).ExecuteNonQuery();
            }
        }

        // MySql.Data 6.9 reads SHOW WARNINGS (utf8mb3) after any statement that leaves a note,
        // such as DROP ... IF EXISTS on a missing object, and fails there: notes are turned off.
        static MySqlConnection Open(string connection)
        {
            var conn = new MySqlConnection(connection);
            conn.Open();
            new MySqlCommand("SET sql_notes = 0", conn).ExecuteNonQuery();
            return conn;
        }

        static string Quote(string name)
        {
            return "`" + name.Replace("`", "``") + "`";
        }

        static string FindProgram(string name)
        {
            foreach (string dir in (Environment.GetEnvironmentVariable("PATH") ?? "").Split(Path.PathSeparator))
            {
                foreach (string candidate in new[] { name, name + ".exe" })
                {
                    string path = Path.Combine(dir, candidate);
                    if (dir != "" && File.Exists(path)) return path;
                }
            }
            return null;
        }

        // The dump without a dump program. SHOW output is utf8mb3, which MySql.Data 6.9 can't
        // read, so this connection takes its results as binary and decodes them as UTF-8.
        static void WriteDump(string file, string dbConnection)
        {
            var csb = new MySqlConnectionStringBuilder(dbConnection) { Pooling = false };
            using (var conn = new MySqlConnection(csb.ConnectionString))
            using (var w = new StreamWriter(file, false, new UTF8Encoding(false)))
            {
                conn.Open();
                new MySqlCommand("SET character_set_results = binary", conn).ExecuteNonQuery();
                w.WriteLine("SET NAMES utf8mb4;");
                w.WriteLine("SET FOREIGN_KEY_CHECKS = 0;");
                var tables = Rows(conn, "SHOW FULL TABLES");
                foreach (var t in tables)
                {
                    if (t[1] == "VIEW") continue;
                    w.WriteLine(Rows(conn, "SHOW CREATE TABLE " + Quote(t[0]))[0][1] + ";");
                    using (var r = new MySqlCommand("SELECT * FROM " + Quote(t[0]), conn).ExecuteReader())
                    {
                        while (r.Read())
                        {
                            var values = new string[r.FieldCount];
                            for (int i = 0; i < r.FieldCount; i++) values[i] = Literal(r.GetValue(i));
                            w.WriteLine("INSERT INTO " + Quote(t[0]) + " VALUES (" + string.Join(",", values) + ");");
                        }
                    }
                }
                foreach (var t in tables)
                {
                    if (t[1] == "VIEW") w.WriteLine(Rows(conn, "SHOW CREATE VIEW " + Quote(t[0]))[0][1] + ";");
                }
                w.WriteLine("DELIMITER ;;");
                foreach (string kind in new[] { "FUNCTION", "PROCEDURE" })
                {
                    foreach (var routine in Rows(conn, "SHOW " + kind + " STATUS WHERE Db = DATABASE()"))
                    {
                        w.WriteLine(Rows(conn, "SHOW CREATE " + kind + " " + Quote(routine[1]))[0][2] + ";;");
                    }
                }
                foreach (var trigger in Rows(conn, "SHOW TRIGGERS"))
                {
                    w.WriteLine(Rows(conn, "SHOW CREATE TRIGGER " + Quote(trigger[0]))[0][2] + ";;");
                }
                w.WriteLine("DELIMITER ;");
                w.WriteLine("SET FOREIGN_KEY_CHECKS = 1;");
            }
        }

        static System.Collections.Generic.List<string[]> Rows(MySqlConnection conn, string sql)
        {
            var rows = new System.Collections.Generic.List<string[]>();
            using (var r = new MySqlCommand(sql, conn).ExecuteReader())
            {
                while (r.Read())
                {
                    var row = new string[r.FieldCount];
                    for (int i = 0; i < r.FieldCount; i++)
                    {
                        object v = r.GetValue(i);
                        row[i] = v is byte[] ? Encoding.UTF8.GetString((byte[])v) : Convert.ToString(v, CultureInfo.InvariantCulture);
                    }
                    rows.Add(row);
                }
            }
            return rows;
        }

        static string Literal(object v)
        {
            if (v == null || v is DBNull) return "NULL";
            if (v is byte[]) return ((byte[])v).Length == 0 ? "''" : "0x" + BitConverter.ToString((byte[])v).Replace("-", "");
            if (v is DateTime) return "'" + ((DateTime)v).ToString("yyyy-MM-dd HH:mm:ss.ffffff", CultureInfo.InvariantCulture) + "'";
            if (v is bool) return (bool)v ? "1" : "0";
            if (v is TimeSpan) return "'" + v + "'";
            if (v is IFormattable) return ((IFormattable)v).ToString(null, CultureInfo.InvariantCulture);
            return "'" + MySqlHelper.EscapeString(v.ToString()) + "'";
        }
    }
}

using System;
using AutoMapper;
using GSBLL;
using MySql.Data.MySqlClient;

namespace GS.Tests
{
    static class TestSetup
    {
        static bool mapperReady;
        static readonly object gate = new object();

        public static void InitMapper()
        {
            lock (gate)
            {
                if (mapperReady) return;
                Mapper.Reset();
                AutoMapperInitialize.Initialize();
                mapperReady = true;
            }
        }

        public const string Master = "server=127.0.0.1;port=3306;user id=gs;password=gs;CharSet=utf8mb4;CheckParameters=false;SslMode=None;Pooling=false";

        /// <summary>
        /// Creates a database with a unique name from the script, by License.Script.ValidaDatabase as
        /// the program does at start, and returns its connection string.
        /// </summary>
        public static string CreateDatabase(string prefix, string script)
        {
            string name = prefix + "_" + Guid.NewGuid().ToString("N").Substring(0, 8);
            string connection = new MySqlConnectionStringBuilder(Master) { Database = name }.ConnectionString;
            License.Script.ValidaDatabase(System.IO.Path.GetDirectoryName(script), name, 1, System.IO.Path.GetFileName(script), connection, Master);
            return connection;
        }

        public static void DropDatabase(string connection)
        {
            string name = new MySqlConnectionStringBuilder(connection).Database;
            using (var cn = new MySqlConnection(Master))
            {
                cn.Open();
                new MySqlCommand("DROP DATABASE IF EXISTS " + name, cn).ExecuteNonQuery();
            }
        }

        /// <summary>
        /// A file of the work tree, from the test assembly's folder (tests/GS.Tests/bin/Debug/net48).
        /// </summary>
        public static string RepoFile(string relative)
        {
            return System.IO.Path.GetFullPath(System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", relative));
        }
    }
}

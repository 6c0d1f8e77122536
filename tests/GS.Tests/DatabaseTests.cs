/*
 * Checks the database lifecycle helpers of License.Script on real MySQL databases. It covers
 * checking and upgrading an existing database created from each shipped script, and a backup
 * followed by a restore. Scalar opens its own connection for every statement, so each step sees
 * what earlier steps committed.
 */
using System;
using System.IO;
using System.Linq;
using GestionaleSempliceDataModels;
using MySql.Data.MySqlClient;
using Xunit;

namespace GS.Tests
{
    /// <summary>
    /// The databases' life as License.Script leads it: created from the shipped scripts when
    /// missing, left alone when present, dumped and loaded back.
    /// </summary>
    [Collection("Mapper")]
    public class DatabaseTests
    {
        /// <summary>
        /// Returns the first column of the first row, or null for statements that return no rows,
        /// such as the inserts and deletes here.
        /// </summary>
        static object Scalar(string connection, string sql)
        {
            using (var cn = new MySqlConnection(connection))
            {
                cn.Open();
                return new MySqlCommand(sql, cn).ExecuteScalar();
            }
        }

        [Theory]
        [InlineData("DbCoreUtenti.sql", "INSERT INTO Dat_Utenti (Utente, Password, FlgAttivo) VALUES ('LUCA', 'p', 1)", "SELECT COUNT(*) FROM Dat_Utenti")]
        [InlineData("GestionaleSemplice.sql", "INSERT INTO Vettore (nome, predefinito) VALUES ('Bartolini', 0)", "SELECT COUNT(*) FROM Vettore")]
        public void AMissingDatabaseIsCreatedOnceThenLeftAlone(string script, string insert, string count)
        {
            string path = TestSetup.RepoFile("004_GestionaleSemplice/src/Database/" + script);
            string connection = TestSetup.CreateDatabase("gstest_new", path);
            try
            {
                // A freshly created database records version 1 in the project table.
                Assert.Equal(1, Convert.ToInt32(Scalar(connection, "SELECT Versione FROM project")));
                Scalar(connection, insert);
                object rows = Scalar(connection, count);
                string name = new MySqlConnectionStringBuilder(connection).Database;
                // The database already exists, so ValidaDatabase, asked for version 2, is expected
                // to keep its data. The row count taken before must match the count after, while
                // the stored version becomes 2.
                License.Script.ValidaDatabase(Path.GetDirectoryName(path), name, 2, script, connection, TestSetup.Master);
                Assert.Equal(rows, Scalar(connection, count));
                Assert.Equal(2, Convert.ToInt32(Scalar(connection, "SELECT Versione FROM project")));
            }
            finally
            {
                TestSetup.DropDatabase(connection);
            }
        }

        [Fact]
        public void BackupThenRestoreBringsADeletedRowBack()
        {
            string connection = TestSetup.CreateDatabase("gstest_bak", TestSetup.RepoFile("004_GestionaleSemplice/src/Database/GestionaleSemplice.sql"));
            string name = new MySqlConnectionStringBuilder(connection).Database;
            // The backup folder is named after the database and placed under the temp path.
            string folder = Path.Combine(Path.GetTempPath(), name);
            try
            {
                Scalar(connection, "INSERT INTO Cliente (ragioneSociale, attivo) VALUES ('Rossi Srl', 1)");
                License.Script.BackupDatabase(folder, name, connection);
                Scalar(connection, "DELETE FROM Cliente");
                // The restore reads the one file the backup left in the folder, and Single throws
                // if the backup wrote no file or more than one.
                License.Script.RestoreDatabase(folder, Directory.GetFiles(folder).Single(), name, TestSetup.Master);
                Assert.Equal("Rossi Srl", Scalar(connection, "SELECT ragioneSociale FROM Cliente"));
                // The routines come back with the rows.
                Assert.Equal(1, Convert.ToInt32(Scalar(connection, "CALL Sel_ClienteByID(1)")));
            }
            finally
            {
                TestSetup.DropDatabase(connection);
                // The folder is removed only if it exists, since the test can fail before the
                // backup creates it.
                if (Directory.Exists(folder)) Directory.Delete(folder, true);
            }
        }
    }
}

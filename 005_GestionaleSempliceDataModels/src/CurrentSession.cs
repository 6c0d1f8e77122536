using System.Configuration;
using System.IO;
using GestionaleSempliceDataModels.Service.DBCoreUtenti;
using MySql.Data.MySqlClient;

namespace GestionaleSempliceDataModels
{
    /// <summary>
    /// Connections and user of the running session. DbConnection and CurrentDBName are set when
    /// a company database is chosen (ClsCurrent.Initialize), Utente at login.
    /// </summary>
    public static class CurrentSession
    {
        private static string _dbMasterConnection;
        private static string _dbCoreConnection;

        public static string DbConnection { get; set; }

        public static string CurrentDBName { get; set; }

        public static JalleNor.Utenti.DTOUtente Utente { get; set; }

        /// <summary>
        /// Server connection without a database. Unless set, it is read on every use from
        /// Settings\db.set (SrvDataBaseMaster), so a connection saved there applies at once;
        /// with no file or an empty connection in it, the exe's "DbMaster" connection string.
        /// </summary>
        public static string DbMasterConnection
        {
            get
            {
                if (!string.IsNullOrEmpty(_dbMasterConnection)) return _dbMasterConnection;
                if (File.Exists(Path.Combine(Directory.GetCurrentDirectory(), "Settings", "db.set")))
                {
                    var dto = new SrvDataBaseMaster().LeggiDatiConnessioneMaster();
                    if (dto != null && !string.IsNullOrEmpty(dto.DbConnection)) return dto.DbConnection;
                }
                return ConfigurationManager.ConnectionStrings["DbMaster"]?.ConnectionString;
            }
            set { _dbMasterConnection = value; }
        }

        /// <summary>
        /// Users database: unless set, the master connection with database DbCoreUtenti.
        /// </summary>
        public static string DbCoreConnection
        {
            get
            {
                if (!string.IsNullOrEmpty(_dbCoreConnection)) return _dbCoreConnection;
                return new MySqlConnectionStringBuilder(DbMasterConnection) { Database = "DbCoreUtenti" }.ConnectionString;
            }
            set { _dbCoreConnection = value; }
        }
    }
}

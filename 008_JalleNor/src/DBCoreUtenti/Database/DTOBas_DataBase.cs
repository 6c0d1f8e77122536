namespace JalleNor.DBCoreUtenti.Database
{
    /// <summary>
    /// Rappresenta il modello dati di connessione ai database
    /// </summary>
    public class DTOBas_DataBase
    {
        /// <summary>
        /// il modello dati di connessione ai database
        /// </summary>
        public DTOBas_DataBase()
        {
        }

        /// <summary>
        /// IdDataBase is a short, the same as Int16.
        /// </summary>
        public short IdDataBase { get; set; }
        /// <summary>
        /// DbConnection holds the connection string, and AliasDataBase is a separate name from
        /// NomeDataBase.
        /// </summary>
        public string DbConnection { get; set; }
        public string NomeDataBase { get; set; }
        public string AliasDataBase { get; set; }
    }
}

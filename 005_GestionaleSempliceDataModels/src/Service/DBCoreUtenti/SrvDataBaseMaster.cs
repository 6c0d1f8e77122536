using System.Data.Entity;
using MySql.Data.MySqlClient;
using System.Data.Entity.Core.EntityClient;
using Newtonsoft.Json;
using System.IO;

namespace GestionaleSempliceDataModels.Service.DBCoreUtenti
{
    /// <summary>
    /// Keeps connection data in Settings\db.set under the current working directory, which is not
    /// necessarily the executable folder.
    /// </summary>
    public class SrvDataBaseMaster
    {
        /// <summary>
        /// Salvo il file dei dati connessione al database
        /// </summary>
        /// <param name="db"></param>
        public void SalvaDatiConnessioneMaster(JalleNor.DBCoreUtenti.Database.DTOBas_DataBase db)
        {
            // Overwrites any existing file. Throws if the Settings folder does not exist.
            File.WriteAllText(
                Path.Combine(Directory.GetCurrentDirectory(), "Settings", "db.set")
                , JsonConvert.SerializeObject(db, Formatting.Indented));
        }

        /// <summary>
        /// Leggo il file dei dati connessione database
        /// </summary>
        /// <returns></returns>
        public JalleNor.DBCoreUtenti.Database.DTOBas_DataBase LeggiDatiConnessioneMaster()
        {
            // Throws if the file is missing. It reads as UTF-8, which matches the encoding
            // WriteAllText uses by default.
            return Newtonsoft.Json.JsonConvert.DeserializeObject<JalleNor.DBCoreUtenti.Database.DTOBas_DataBase>
                (System.IO.File.ReadAllText(Path.Combine(Directory.GetCurrentDirectory(), "Settings", "db.set"), System.Text.Encoding.UTF8));
        }
    }
}

/*
 * Wraps one Entity Framework context on a MySQL connection and exposes each MySQL stored procedure
 * as a method. Reads use SqlQuery, which maps result columns to DataModel properties by name, and
 * writes use ExecuteSqlCommand with named MySqlParameter values. One instance holds the context
 * for its whole lifetime and must be disposed, as GSFattura does with a using block.
 */
using FEImplementation.DataModel;
using System;
using System.Collections.Generic;
using MySql.Data.MySqlClient;
using System.Linq;

namespace FEImplementation.Services
{
    public class DAL : IDisposable
    {
        private readonly string _connectionString;
        /// <summary>
        /// This context has no entity sets and serves only for raw procedure calls.
        /// </summary>
        private readonly FEDataModel model;
        public DAL(string connectionString)
        {
            _connectionString = connectionString;
            model = new FEDataModel(_connectionString);
        }
        /// <summary>
        /// ToList runs the procedure at once, so the rows are in memory before the DAL is disposed.
        /// </summary>
        public List<FE_SelDatiRiepilogo> GetDatiRiepilogoById(long id)
        {
            var paramId = new MySqlParameter("@ID", id);
            return model.Database.SqlQuery<FE_SelDatiRiepilogo>("CALL FE_SelDatiRiepilogo(@ID)", paramId).ToList();
        }

        public List<FE_DatiDettagioLinea> GetDatiDettagioLineaById(long id)
        {
            var paramId = new MySqlParameter("@ID", id);
            return model.Database.SqlQuery<FE_DatiDettagioLinea>("CALL FE_DatiDettagioLinea(@ID)", paramId).ToList();
        }

        /// <summary>
        /// FirstOrDefault returns only the first row, or null when the procedure yields none.
        /// </summary>
        public FE_DatiCessionarioCommittente GetDatiCessionarioCommittenteById(long id)
        {
            var paramId = new MySqlParameter("@ID", id);
            return model.Database.SqlQuery<FE_DatiCessionarioCommittente>("CALL FE_DatiCessionarioCommittente(@ID)", paramId).FirstOrDefault();
        }

        public FE_DatiCedentePrestatore GetDatiCedentePrestatore(long id)
        {
            var paramId = new MySqlParameter("@ID", id);
            return model.Database.SqlQuery<FE_DatiCedentePrestatore>("CALL FE_DatiCedentePrestatore(@ID)", paramId).FirstOrDefault();
        }

        /// <summary>
        /// Takes no arguments, and both extraction calls map their rows to FE_FattureDaInviare.
        /// </summary>
        public List<FE_FattureDaInviare> GetFattureDaInviare()
        {
            return model.Database.SqlQuery<FE_FattureDaInviare>("CALL FE_EstraiFatture()").ToList();
        }
        public List<FE_FattureDaInviare> GetFatturePartnerDaControllare()
        {
            return model.Database.SqlQuery<FE_FattureDaInviare>("CALL FE_EstraiPartnerDaControllare()").ToList();
        }

        /// <summary>
        /// Each parameter name must match a placeholder in the CALL text. The placeholder order
        /// decides which procedure argument each value fills.
        /// </summary>
        public void RegistraCreazioneFileXml(long id, string fileName, string status, byte idStatus)
        {
            var paramId = new MySqlParameter("@ID", id);
            var paramFileName = new MySqlParameter("@FileName", fileName);
            var paramStatus = new MySqlParameter("@FEStatus", status);
            var paramIdStatus = new MySqlParameter("@IdStatus", idStatus);
            model.Database.ExecuteSqlCommand("CALL FE_RegistraCreazioneFileXml(@ID,@FileName,@FEStatus,@IdStatus)", paramId, paramFileName, paramStatus, paramIdStatus);
        }

        public void UpdateFileXmlInviato(long id, string status, byte idStatus, string externalId, string bookedFileName)
        {
            var paramId = new MySqlParameter("@ID", id);
            var paramStatus = new MySqlParameter("@FEStatus", status);
            var paramIdStatus = new MySqlParameter("@IdStatus", idStatus);
            var exId = new MySqlParameter("@ExternalId", externalId);
            var bookFileName = new MySqlParameter("@BookedFileName", bookedFileName);
            model.Database.ExecuteSqlCommand("CALL FE_UpdateFileXmlInviato(@ID,@FEStatus,@IdStatus,@ExternalId,@BookedFileName)", paramId, paramStatus, paramIdStatus, exId, bookFileName);
        }
        public void UpdatePartnerStatus(long id, string status, byte idStatus)
        {
            var paramId = new MySqlParameter("@ID", id);
            var paramStatus = new MySqlParameter("@FEStatus", status);
            var paramIdStatus = new MySqlParameter("@IdStatus", idStatus);
            model.Database.ExecuteSqlCommand("CALL FE_UpdatePartnerStatus(@ID,@FEStatus,@IdStatus)", paramId, paramStatus, paramIdStatus);
        }

        /// <summary>
        /// Disposing the context ends its use. Calls made through this DAL afterwards fail.
        /// </summary>
        public void Dispose()
        {
            model?.Dispose();
        }
    }
}

/*
 * Reads and updates action rows (Dat_Azioni) and their attachments through one GSDataModel context
 * that the repository creates in its constructor and releases in Dispose. The update methods move
 * an action through its date columns. PresaInCarico stamps DataPreCarico. validaInvio records the
 * outcome and sets DataEvasione. RegistraErroreAzioni records the outcome and clears
 * DataPreCarico. Each of them looks the row up by id, does nothing when no row matches, and saves
 * at once. ListaAzioniPaging reads a filtered page through a stored procedure rather than LINQ.
 */
namespace GestionaleSempliceDataModels.Azioni
{
    using GestionaleSempliceDataModels.PrivateModels.Azioni;
    using System;
    using System.Collections.Generic;
    using MySql.Data.MySqlClient;
    using System.Linq;

    public class RepoAzioni : IDisposable
    {
        /// <summary>
        /// Dispose sets this to null, so calling any method after Dispose throws
        /// NullReferenceException.
        /// </summary>
        GSDataModel _db;

        public RepoAzioni()
        {
            _db = new GSDataModel();
        }

        /// <summary>
        /// Because the field is nulled, a second Dispose call does nothing.
        /// </summary>
        public void Dispose()
        {
            if (_db != null)
            {
                _db.Dispose();
                _db = null;
            }
        }

        public Dat_Azioni getAzione(int id)
        {
            // Returns null when no action has this id.
            return (from p in _db.Dat_Azioni where p.IdAzione == id select p).FirstOrDefault();
        }

        public ICollection<Dat_AllegatiAzione> getAllegati(int idAzione)
        {
            // Returns an empty list, not null, when the action has no attachments.
            return (from p in _db.Dat_AllegatiAzione where p.IdAzione == idAzione select p).ToList();
        }

        /// <summary>
        /// The CALL text passes values by position, so its parameter order must match the stored
        /// procedure's declared order. The array order does not matter, because values bind by
        /// name.
        /// </summary>
        public List<AzioneLista> ListaAzioniPaging(int Pagina, int PageSize, string orderby, string filtro, DateTime? dataAzioneDal, DateTime? dataAzioneAl, int Evase, int? idtipoazione)
        {
            try
            {
                // The three optional values sit at indexes 5, 6 and 7 and start as DBNull; the
                // checks below address them by index, so reordering the array means changing those
                // indexes. Example: idtipoazione 2 with no dates sends @idTipoAzione = 2 while
                // @DataDal and @DataAl stay DBNull.
                MySqlParameter[] array = new MySqlParameter[] { new MySqlParameter("@intPage", Pagina), new MySqlParameter("@intPageSize", PageSize), new MySqlParameter("@OrderBY", orderby),
                new MySqlParameter("@varchar", filtro), new MySqlParameter("@Evase", Evase),
                new MySqlParameter("@idTipoAzione", System.DBNull.Value), new MySqlParameter("@DataDal", System.DBNull.Value),
                new MySqlParameter("@DataAl", System.DBNull.Value)};
                if (idtipoazione != null)
                    array[5].Value = idtipoazione;
                if (dataAzioneDal != null)
                    array[6].Value = dataAzioneDal;
                if (dataAzioneAl != null)
                    array[7].Value = dataAzioneAl;
                // ToList runs the procedure here, so rows are materialised before the method
                // returns.
                return _db.Database.SqlQuery<AzioneLista>("CALL Sel_ListaAzioniPaging(@intPage,@intPageSize,@OrderBY,@varchar,@DataDal,@DataAl,@Evase,@idTipoAzione)", array).ToList();
            }
            catch (Exception)
            {
                throw;
            }
        }

        public List<Dat_Azioni> getAzioniOdierneDaEseguire(byte idtipoazione)
        {
            // TruncateTime compares calendar dates in the database, so at 09:00 an action dated
            // today at 23:00 is included, along with any older ones still lacking DataEvasione;
            // results are oldest first. DataPreCarico is not tested, so actions already taken are
            // returned as well.
            return (from p in _db.Dat_Azioni where p.IdTipoAzione == idtipoazione && p.DataEvasione == null &&
                    System.Data.Entity.DbFunctions.TruncateTime(p.DataAzione) <= System.Data.Entity.DbFunctions.TruncateTime(DateTime.Now) orderby p.DataAzione select p).ToList();
        }

        public void RegistraErroreAzioni(int idazione, string Esito)
        {
            Dat_Azioni azioni = (from f in _db.Dat_Azioni where f.IdAzione == idazione select f).FirstOrDefault();
            if (azioni != null)
            {
                azioni.DesEsitoAzione = Esito;
                // With DataPreCarico cleared and DataEvasione still null, the action is returned
                // again by getAzioniOdierneDaEseguire.
                azioni.DataPreCarico = null;

                _db.SaveChanges();
            }
        }

        public void validaInvio(int idazione, string Esito)
        {
            Dat_Azioni azioni = (from f in _db.Dat_Azioni where f.IdAzione == idazione select f).FirstOrDefault();
            if (azioni != null)
            {
                azioni.DesEsitoAzione = Esito;
                // A non-null DataEvasione removes the action from getAzioniOdierneDaEseguire;
                // DataPreCarico is left as it was.
                azioni.DataEvasione = DateTime.Now;

                _db.SaveChanges();
            }
        }

        public void PresaInCarico(int idazione)
        {
            Dat_Azioni azioni = (from f in _db.Dat_Azioni where f.IdAzione == idazione select f).FirstOrDefault();

            if (azioni != null)
            {
                azioni.DataPreCarico = DateTime.Now;

                _db.SaveChanges();
            }
        }

        public void Delete(int id)
        {
            try
            {
                Dat_Azioni azioni = (from f in _db.Dat_Azioni where f.IdAzione == id select f).FirstOrDefault();
                if (azioni != null)
                {
                    // Marking the tracked entity Deleted makes SaveChanges issue the delete; its
                    // Dat_AllegatiAzione rows are not touched here.
                    _db.Entry(azioni).State = System.Data.Entity.EntityState.Deleted;
                    _db.SaveChanges();
                }
            }
            catch
            {
                throw;
            }
        }
    }
}

/*
 * Serves supplier lookups: a single supplier is read through the instance's own GSDataModel
 * context, while the supplier list and the full address list live in static fields that every
 * instance shares after the first load. Each list is built on first access and reused until
 * ResetFornitori clears both; the next access then reloads it from the database. Address lookups
 * by supplier or by address id filter the cached address list in memory rather than querying
 * again.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Linq.Expressions;

namespace GestionaleSempliceDataModels
{
    public class RepoFornitori : IDisposable
    {
        GSDataModel _db;

        public RepoFornitori()
        {
            _db = new GSDataModel();
        }
        public void Dispose()
        {
            if (_db != null)
            {
                _db.Dispose();
                // Setting the field to null makes a second Dispose call do nothing.
                _db = null;
            }
        }
        static List<GestionaleSempliceDataModels.PrivateModels.KeyValuePair> stlistaFornitori;
        static List<GestionaleSempliceDataModels.PrivateModels.IndirizziDocumenti> stlistaIndirizziFornitori;

        /// <summary>
        /// Clears both shared lists together so the next read rebuilds suppliers and addresses from
        /// the database.
        /// </summary>
        public static void ResetFornitori()
        {
            stlistaFornitori = null;
            stlistaIndirizziFornitori = null;
        }

        public Fornitore getbyid(Int64 idfornitore)
        {
            return _db.Fornitore.Where(p => p.idFornitore == idfornitore).FirstOrDefault();
        }

        public List<GestionaleSempliceDataModels.PrivateModels.KeyValuePair> ListaFornitori
        {
            get
            {
                if (stlistaFornitori == null)
                {
                    // Only active suppliers, sorted by company name, surname, then first name;
                    // Trim strips only the ends, so an empty company name with surname Rossi, name
                    // Mario and id 7 gives "Rossi Mario - 7".
                    stlistaFornitori = _db.Fornitore.Where(p => p.attivo == true).
                        OrderBy(p => p.ragioneSociale).ThenBy(p => p.cognome).ThenBy(p => p.nome).
                        Select(p => new GestionaleSempliceDataModels.PrivateModels.KeyValuePair { Key = p.idFornitore, Value = (p.ragioneSociale + " " + p.cognome + " " + p.nome + " - " + p.idFornitore.ToString()).Trim() }).ToList();
                    stlistaFornitori.Insert(0, new GestionaleSempliceDataModels.PrivateModels.KeyValuePair { Key = 0, Value = "" });
                }
                // The cached list itself is returned, so a caller's changes to it are seen by
                // every instance.
                return stlistaFornitori;
            }
        }

        private List<GestionaleSempliceDataModels.PrivateModels.IndirizziDocumenti> getIndirizziFornitori
        {
            get
            {
                if (stlistaIndirizziFornitori == null)
                {
                    // The stored procedure's rows are mapped onto IndirizziDocumenti and all of
                    // them are kept, to be filtered per supplier later.
                    stlistaIndirizziFornitori = _db.Database.SqlQuery<GestionaleSempliceDataModels.PrivateModels.IndirizziDocumenti>("CALL Sel_TuttiIndirizziFornitori() ").ToList();
                }
                return stlistaIndirizziFornitori;
            }
        }

        public List<GestionaleSempliceDataModels.PrivateModels.KeyValuePair> ListaIndirizziFornitore(Int64 idFornitore)
        {
            // Returns an empty list when the supplier has no addresses.
            return getIndirizziFornitori.Where(p => p.IdParent == idFornitore).Select(p => new GestionaleSempliceDataModels.PrivateModels.KeyValuePair() { Key = p.Key, Value = p.Value }).ToList();
        }

        public GestionaleSempliceDataModels.PrivateModels.IndirizziDocumenti getIndirizzo(Int64 idIndirizzo)
        {
            return getIndirizziFornitori.Where(p => p.Key == idIndirizzo).FirstOrDefault();
        }

    }
}

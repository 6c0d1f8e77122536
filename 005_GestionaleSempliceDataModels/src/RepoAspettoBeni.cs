/*
 * Loads the Bas_AspettoBeni rows once into a static list that every instance shares, sorted by
 * description with a blank entry first. It exposes that list as plain key/value pairs and also
 * returns the entry flagged as default. Each instance opens its own GSDataModel and releases it in
 * Dispose. ResetRepoAspettoBeni empties the shared list so that the next read queries the database
 * again.
 */
using GestionaleSempliceDataModels.PrivateModels;
using System;
using System.Collections.Generic;
using System.Linq;

namespace GestionaleSempliceDataModels
{
    public class RepoAspettoBeni : IDisposable
    {
        GSDataModel _db;

        /// <summary>
        /// Null means not loaded yet; whichever instance reads first fills it through its own
        /// context, and later instances reuse it without querying.
        /// </summary>
        private static List<KeyValuePairPredefinito> stlistaRepoAspettoBeni;

        public RepoAspettoBeni()
        {
            _db = new GSDataModel();
        }

        public void Dispose()
        {
            if (_db != null)
            {
                _db.Dispose();
                _db = null;                     // libero la risorsa per
            }
        }

        public static void ResetRepoAspettoBeni()
        {
            stlistaRepoAspettoBeni = null;
        }

        private List<KeyValuePairPredefinito> getListaRepoAspettoBeni
        {
            get
            {
                if (stlistaRepoAspettoBeni == null)
                {
                    stlistaRepoAspettoBeni = _db.Bas_AspettoBeni.OrderBy(p => p.DesAspBeni)
                     .Select(p => new KeyValuePairPredefinito()
                     {
                         Key = p.IdApsBeni,
                         Value = p.DesAspBeni,
                         predefinito = p.Predefinito
                     }).ToList();
                    // Inserted after ToList so it stays at index 0 ahead of the sorted rows, and
                    // with predefinito false Predefinito can never pick it.
                    stlistaRepoAspettoBeni.Insert(0, new KeyValuePairPredefinito() { Key = 0, Value = "", predefinito = false }); // aggiungo una stringa vuota come primo elemento.
                }
                return stlistaRepoAspettoBeni;
            }
        }
        public List<KeyValuePair> ListaRepoAspettoBeni => getListaRepoAspettoBeni.Select(p => new KeyValuePair() { Key = p.Key, Value = p.Value }).ToList();
        /// <summary>
        /// With several flagged rows the first in description order wins; with none the result is
        /// the type's default.
        /// </summary>
        public KeyValuePair Predefinito => getListaRepoAspettoBeni.Where(p => p.predefinito == true).Select(p => new KeyValuePair() { Key = p.Key, Value = p.Value }).FirstOrDefault();
    }
}

/*
 * Supplies the transport terms from Bas_PortoTrasporto as key/value pairs and finds the one
 * flagged as default. The list is loaded once into a static field shared by all instances, so
 * later instances reuse it without querying until ResetRepoPortoTrasporto clears it. Loading goes
 * through the context of whichever instance reads the list first.
 */
using GestionaleSempliceDataModels.PrivateModels;
using System;
using System.Collections.Generic;
using System.Linq;

namespace GestionaleSempliceDataModels
{
    public class RepoPortoTrasporto : IDisposable
    {
        private GSDataModel _db;
        public RepoPortoTrasporto()
        {
            _db = new GSDataModel();
        }
        public void Dispose()
        {
            if (_db != null)
            {
                _db.Dispose();
                _db = null;
            }
        }

        /// <summary>
        /// Null means not loaded yet. Any non-null value is returned as-is by every instance.
        /// </summary>
        private static List<KeyValuePairPredefinito> stlistaRepoPortoTrasporto;

        /// <summary>
        /// Clearing the cache makes the next read reload the table, for example after its rows
        /// change.
        /// </summary>
        public static void ResetRepoPortoTrasporto()
        {
            RepoPortoTrasporto.stlistaRepoPortoTrasporto = null;
        }

        private List<KeyValuePairPredefinito> getListaRepoPortoTrasporto
        {
            get
            {
                if (RepoPortoTrasporto.stlistaRepoPortoTrasporto == null)
                {
                    RepoPortoTrasporto.stlistaRepoPortoTrasporto = _db.Bas_PortoTrasporto
                                                                    .OrderBy(p => p.DesPorto)
                                                                    .Select(p => new KeyValuePairPredefinito() { Key = p.IdPorto, Value = p.DesPorto, predefinito = p.Predefinito })
                                                                    .ToList();

                    // The blank entry has predefinito false, so Predefinito can never pick it.
                    RepoPortoTrasporto.stlistaRepoPortoTrasporto.Insert(0, new KeyValuePairPredefinito() { Key = 0, Value = "", predefinito = false });
                }
                return RepoPortoTrasporto.stlistaRepoPortoTrasporto;
            }
        }

        public List<KeyValuePair> ListaRepoPortoTrasporto
        {
            get
            {

                // Each read builds a new list of new KeyValuePair objects without the flag, so
                // callers changing the result do not alter the cache.
                return getListaRepoPortoTrasporto.Select(p => new KeyValuePair() { Key = p.Key, Value = p.Value }).ToList();

            }
        }


        public KeyValuePair Predefinito
        {
            get
            {
                // If several rows are flagged, the one first in DesPorto order wins. The default
                // value is returned when none is flagged.
                return getListaRepoPortoTrasporto.Where(p => p.predefinito)
                    .Select(p => new KeyValuePair() { Key = p.Key, Value = p.Value }).FirstOrDefault();
            }
        }
    }
}

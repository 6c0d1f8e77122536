/*
 * Loads the Bas_TipoDDT rows once into a static list that all instances share, sorted by
 * description with a blank entry first. It exposes plain key/value pairs and the single entry
 * flagged as default. ResetRepoTipoDDT clears the list so the next read reloads it through that
 * instance's GSDataModel.
 */
using GestionaleSempliceDataModels.PrivateModels;
using System;
using System.Collections.Generic;
using System.Linq;

namespace GestionaleSempliceDataModels
{
    public class RepoTipoDDT : IDisposable
    {
        GSDataModel _db;

        private static List<KeyValuePairPredefinito> stlistaRepoTipoDDT;

        public RepoTipoDDT()
        {
            _db = new GSDataModel();
        }

        public void Dispose()
        {
            if (_db != null)
            {
                _db.Dispose();
                // After this, only an already filled cache can be read, since loading needs the
                // context.
                _db = null;                     // libero la risorsa per
            }
        }

        public static void ResetRepoTipoDDT()
        {
            stlistaRepoTipoDDT = null;
        }
        private List<KeyValuePairPredefinito> getListaRepoTipoDDT
        {
            get
            {
                if (stlistaRepoTipoDDT == null)
                {
                    stlistaRepoTipoDDT = _db.Bas_TipoDDT.OrderBy(p => p.DesTipoDdt)
                     .Select(p => new KeyValuePairPredefinito()
                     {
                         Key = p.IdTipoddt,
                         Value = p.DesTipoDdt,
                         predefinito = p.Predefinito
                     }).ToList();
                    // Placed at index 0 with predefinito false, so it heads every list but is
                    // never the default.
                    stlistaRepoTipoDDT.Insert(0, new KeyValuePairPredefinito() { Key = 0, Value = "",predefinito =false }); // aggiungo una stringa vuota come primo elemento.
                }
                return stlistaRepoTipoDDT;
            }
        }
        public List<KeyValuePair> ListaRepoTipoDDT => getListaRepoTipoDDT.Select(p => new KeyValuePair() { Key = p.Key , Value = p.Value }).ToList();
        /// <summary>
        /// If several types are flagged, the first by description wins; if none is flagged, the
        /// type's default is returned.
        /// </summary>
        public KeyValuePair Predefinito => getListaRepoTipoDDT.Where(p => p.predefinito == true).Select(p => new KeyValuePair() { Key = p.Key, Value = p.Value }).FirstOrDefault();
    }
}

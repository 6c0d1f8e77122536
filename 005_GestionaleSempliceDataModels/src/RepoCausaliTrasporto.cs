/*
 * Loads the transport reasons from Bas_CausaliTrasporto once into a static list that every
 * instance shares. The list is sorted by description and starts with a blank entry with key 0.
 * Both public properties read through the private getter. ResetRepoCausaliTrasporto clears the
 * list, so the next read queries the database again. Each instance owns its own GSDataModel, which
 * Dispose releases.
 */
using GestionaleSempliceDataModels.PrivateModels;
using System;
using System.Collections.Generic;
using System.Linq;

namespace GestionaleSempliceDataModels
{
    public class RepoCausaliTrasporto : IDisposable
    {
        GSDataModel _db = null;
        public RepoCausaliTrasporto()
        {
            _db = new GSDataModel();
        }

        public void Dispose()
        {
            // The null assignment runs even when the test fails, so a second Dispose call does
            // nothing.
            if (_db != null)
                _db.Dispose(); _db = null;
        }

        #region Cache causali di trasporto

        private static List<KeyValuePairPredefinito> stlistaRepoCausaliTrasporto;
        /// <summary>
        /// Reset 
        /// </summary>
        public static void ResetRepoCausaliTrasporto()
        {
            stlistaRepoCausaliTrasporto = null;
        }

        /// <summary>
        /// Aggiungo in testa 
        /// </summary>
        private List<KeyValuePairPredefinito> getListaRepoCausaliTrasporto
        {
            get
            {
                // Only the first read after startup or after a reset queries the database, and
                // that read needs an instance that has not been disposed.
                if (stlistaRepoCausaliTrasporto == null)
                {
                    stlistaRepoCausaliTrasporto = _db.Bas_CausaliTrasporto.OrderBy(p => p.DesCauTras).Select(p => new KeyValuePairPredefinito { Key = p.IdCauTras, Value = p.DesCauTras, predefinito = p.Predefinito }).ToList();
                    stlistaRepoCausaliTrasporto.Insert(0, new KeyValuePairPredefinito { Key = 0, Value = "", predefinito = false });
                }
                return stlistaRepoCausaliTrasporto;
            }
        }

        /// <summary>
        ///  Lista generica
        /// </summary>
        public List<KeyValuePair> ListaRepoCausaliTrasporto
        {
            get
            {
                // Copies the entries into new KeyValuePair objects without the flag, so callers
                // can change the returned list without altering the cache.
                return getListaRepoCausaliTrasporto.Select(p => new KeyValuePair { Key = p.Key, Value = p.Value }).ToList();
            }
        }

        /// <summary>
        /// Causale di trasporto predefinita
        /// </summary>
        public KeyValuePair Predefinito
        {
            get
            {
                // The blank entry is never flagged, so with no default row this returns the
                // default of KeyValuePair; with several flagged rows, the first in description
                // order wins.
                return getListaRepoCausaliTrasporto.Where(p => p.predefinito == true).Select(p => new KeyValuePair { Key = p.Key, Value = p.Value }).FirstOrDefault();
            }
        }

        #endregion
    }
}

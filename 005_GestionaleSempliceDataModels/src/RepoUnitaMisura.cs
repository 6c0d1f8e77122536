/*
 * Keeps the units of measure from Misura in a static list that every instance shares, ordered by
 * sigla and starting with a blank entry with key 0. ResetUnita empties the list so the next read
 * reloads it, and lookups by id go through the same cache.
 */
using GestionaleSempliceDataModels.PrivateModels;
using System;
using System.Collections.Generic;
using System.Linq;

namespace GestionaleSempliceDataModels
{
    public class RepoUnitaMisura : IDisposable
    {
        GSDataModel _db = null;
        public RepoUnitaMisura()
        {
            _db = new GSDataModel();
        }

        public void Dispose()
        {
            if (_db != null)
                _db.Dispose(); _db = null;
        }

        #region Cache unità di misura
        private static List<KeyValuePair> stlistaUnita;
        /// <summary>
        /// Reset cache
        /// </summary>
        public static void ResetUnita()
        {
            stlistaUnita = null;
        }

        /// <summary>
        /// Lista unità di misura
        /// </summary>
        public List<KeyValuePair> ListaUnitaMisura
        {
            get
            {
                if (stlistaUnita == null)
                {
                    stlistaUnita = _db.Misura.OrderBy(p => p.sigla).Select(p => new KeyValuePair { Key = p.IdMisura, Value = p.sigla }).ToList();
                    // Because of this entry, getUnitaMisuraByid(0) returns the blank item, while
                    // any id not in Misura gives the default of KeyValuePair.
                    stlistaUnita.Insert(0, new KeyValuePair { Key = 0, Value = "" });
                }
                return stlistaUnita;
            }
        }

        /// <summary>
        /// Ritorna unità di misura by ID
        /// </summary>
        public KeyValuePair getUnitaMisuraByid(int id)
        {
            //Cerco per id
            return ListaUnitaMisura.Where(p => p.Key == id).FirstOrDefault();
        }

        #endregion
    }
}

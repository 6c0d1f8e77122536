/*
 * Read-only lists of Bas_Regimi rows, each shaped as a KeyValuePair of IdRegime and
 * EtichettaRegime, over a GSDataModel that the repository creates and disposes.
 */
using GestionaleSempliceDataModels.PrivateModels;
using System;
using System.Collections.Generic;
using System.Linq;

namespace GestionaleSempliceDataModels
{
    public class RepoBasRegimi : IDisposable
    {
        private GSDataModel _db;
        public RepoBasRegimi()
        {
            _db = new GSDataModel();
        }

        public void Dispose()
        {
            if (_db != null)
            {
                _db.Dispose();
                // Nulling the field makes a second Dispose do nothing; any property read after it
                // throws NullReferenceException.
                _db = null;
            }
        }

        public List<KeyValuePair> ListaRepoBasRegimi
        {
            get
            {
                return _db.Bas_Regimi.OrderBy(p => p.EtichettaRegime)
                    .Select(p => new KeyValuePair { Key = p.IdRegime, Value = p.EtichettaRegime }).ToList();
            }
        }

        /// <summary>
        /// The regime flagged FlgDefault, or null.
        /// </summary>
        public KeyValuePair Predefinito
        {
            get
            {
                // Every read runs a new query. If several regimes are flagged, the lowest IdRegime
                // wins: with 3 and 5 flagged, 3 is returned.
                return _db.Bas_Regimi.Where(p => p.FlgDefault == true).OrderBy(p => p.IdRegime)
                    .Select(p => new KeyValuePair { Key = p.IdRegime, Value = p.EtichettaRegime }).FirstOrDefault();
            }
        }
    }
}

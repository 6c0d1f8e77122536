using GestionaleSempliceDataModels.PrivateModels;
using System;
using System.Collections.Generic;
using System.Linq;

namespace GestionaleSempliceDataModels
{
    public class RepoTipoAzioni : IDisposable
    {
        private GSDataModel _db;
        public RepoTipoAzioni()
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
        /// A blank entry (Key 0) first, which FrmAzioni's check reads as no type chosen, then the
        /// action types in id order (see Enum.TipoAzione).
        /// </summary>
        public List<KeyValuePair> ListaTipoAzioni
        {
            get
            {
                var w = _db.Bas_TipoAzioni.OrderBy(p => p.IdTipoAzione)
                    .Select(p => new KeyValuePair { Key = p.IdTipoAzione, Value = p.DesTipoAzione }).ToList();
                w.Insert(0, new KeyValuePair() { Key = 0, Value = "" });
                return w;
            }
        }
    }
}

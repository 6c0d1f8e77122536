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
        /// Action types in id order (see Enum.TipoAzione), with no blank entry.
        /// </summary>
        public List<KeyValuePair> ListaTipoAzioni
        {
            get
            {
                return _db.Bas_TipoAzioni.OrderBy(p => p.IdTipoAzione)
                    .Select(p => new KeyValuePair { Key = p.IdTipoAzione, Value = p.DesTipoAzione }).ToList();
            }
        }
    }
}

using GestionaleSempliceDataModels.PrivateModels;
using System;
using System.Collections.Generic;
using System.Linq;

namespace GestionaleSempliceDataModels
{
    /// <summary>
    /// Print layouts of one document type. A layout with no IdTipoFattura applies to every
    /// subtype, one with IdTipoFattura only to that subtype.
    /// </summary>
    public class RepoLayoutStampa : IDisposable
    {
        private GSDataModel _db;
        public RepoLayoutStampa()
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

        private IQueryable<Bas_LayoutStampa> Filter(byte IdTipoDoc, byte IdTipoFattura)
        {
            return _db.Bas_LayoutStampa.Where(p => p.IdTipoDoc == IdTipoDoc && (p.IdTipoFattura == null || p.IdTipoFattura == IdTipoFattura));
        }

        public List<KeyValuePair> ListaRepoLayoutStampaFilter(byte IdTipoDoc, byte IdTipoFattura)
        {
            return Filter(IdTipoDoc, IdTipoFattura).OrderBy(p => p.Nome)
                .Select(p => new KeyValuePair { Key = p.IdLayout, Value = p.Nome }).ToList();
        }

        /// <summary>
        /// The default layout among those of ListaRepoLayoutStampaFilter, or null; a default made
        /// for the subtype wins over a general one.
        /// </summary>
        public KeyValuePair PredefinitoFilter(byte IdTipoDoc, byte IdTipoFattura)
        {
            return Filter(IdTipoDoc, IdTipoFattura).Where(p => p.flgPredefinito == true)
                .OrderByDescending(p => p.IdTipoFattura).ThenBy(p => p.Nome)
                .Select(p => new KeyValuePair { Key = p.IdLayout, Value = p.Nome }).FirstOrDefault();
        }
    }
}

/*
 * Builds the document-type list from the database on each call, sorted by description, with a
 * blank key-0 entry first.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Linq.Expressions;

namespace GestionaleSempliceDataModels
{
    public class RepoTipoDocumento: IDisposable
    {
        /// <summary>
        /// Each instance opens its own context, which Dispose releases.
        /// </summary>
        GSDataModel _db;

        public RepoTipoDocumento()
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
        public List<GestionaleSempliceDataModels.PrivateModels.KeyValuePair> ListaUnitaTipoDocumento(bool NumeraSeparatamenteNCF)
        {
            // When NumeraSeparatamenteNCF is false, the type with id 2 is left out; when it is
            // true, every type is kept.
            List<GestionaleSempliceDataModels.PrivateModels.KeyValuePair> listaTipiDocumento = _db.Bas_TipologiaDocumento.Where(p => ((!NumeraSeparatamenteNCF && p.IdTipoDoc != 2) || NumeraSeparatamenteNCF)).OrderBy(p => p.DesTipoDoc).
                 Select(p => new GestionaleSempliceDataModels.PrivateModels.KeyValuePair { Key = p.IdTipoDoc, Value = p.DesTipoDoc }).ToList();
            listaTipiDocumento.Insert(0, new GestionaleSempliceDataModels.PrivateModels.KeyValuePair { Key = 0, Value = "" });
            return listaTipiDocumento;
        }


    }
}

/*
 * Caches the visible Bas_TipologiaProdotti rows, sorted by description, in a static list that
 * every instance shares, with a blank entry first. ResetTipoProdotti clears the list so the next
 * read reloads it through the reading instance's GSDataModel.
 */
using GestionaleSempliceDataModels.PrivateModels;
using System;
using System.Collections.Generic;
using System.Linq;

namespace GestionaleSempliceDataModels
{
    public class RepoTipoProdotti : IDisposable
    {
        GSDataModel _db;

        private static List<KeyValuePair> stlistaTipoProdotti;

        public RepoTipoProdotti()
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

        public static void ResetTipoProdotti()
        {
            stlistaTipoProdotti = null;
        }

        public List<KeyValuePair> ListaTipoProdotti
        {
            get
            {
                if (stlistaTipoProdotti == null)
                {
                    stlistaTipoProdotti = _db.Bas_TipologiaProdotti
                     .OrderBy(p => p.DesTipoProd)
                     .Where(p => p.FlgVisibile == 1)
                     .Select(p => new KeyValuePair()
                     {
                         Key = p.IdTipoProd,
                         Value = p.DesTipoProd
                     }).ToList();
                    // This placeholder uses Key -1 where the other lists use 0, so callers must
                    // test for -1 to detect no selection.
                    stlistaTipoProdotti.Insert(0, new KeyValuePair() { Key = -1, Value = "" }); // aggiungo una stringa vuota come primo elemento.
                }
                return stlistaTipoProdotti;
            }
        }
    }
}

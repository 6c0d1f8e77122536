/*
 * Categories as KeyValuePair items of idCategoria and nome, sorted by name, for selection lists.
 */
using GestionaleSempliceDataModels.PrivateModels;
using System;
using System.Collections.Generic;
using System.Linq;

namespace GestionaleSempliceDataModels
{
    /// <summary>
    /// Category list, cached in a static field shared by every instance until
    /// ResetRepoCategorie clears it.
    /// </summary>
    public class RepoCategorie : IDisposable
    {
        GSDataModel _db;
        /// <summary>
        /// Static, so the first instance to read the list fills it from its own context and later
        /// instances skip the database.
        /// </summary>
        private static List<KeyValuePair> stlistaCategorie;
        public RepoCategorie()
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

        public static void ResetRepoCategorie()
        {
            stlistaCategorie = null;
        }

        public List<KeyValuePair> ListaCategorie
        {
            get
            {
                if (stlistaCategorie == null)
                {
                    stlistaCategorie = _db.Categoria.OrderBy(p => p.nome)
                        .Select(p => new KeyValuePair { Key = p.idCategoria, Value = p.nome }).ToList();
                    // The blank entry with Key 0 goes first, so an empty Categoria table still
                    // gives a one-item list.
                    stlistaCategorie.Insert(0, new KeyValuePair { Key = 0, Value = "" });
                }
                // The same list object is returned each time, so a caller that edits it changes
                // what every later caller sees.
                return stlistaCategorie;
            }
        }
    }
}

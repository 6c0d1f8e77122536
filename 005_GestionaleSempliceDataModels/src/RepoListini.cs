/*
 * Reads price lists through a GSDataModel context opened per instance and released in Dispose. It
 * offers active lists sorted by description, led by an empty entry, and single lists by id.
 */
using GestionaleSempliceDataModels.PrivateModels;
using System;
using System.Collections.Generic;
using System.Linq;

namespace GestionaleSempliceDataModels
{
    /// <summary>
    /// Controller dei Listini.
    /// <para>aggiornato a ver: 1.0.0</para>
    /// <para>data: 30/10/2017</para>
    /// <para>ultima modifica: n.d.</para>
    /// </summary>
    public class RepoListini : IDisposable
    {
        private GSDataModel _db;

        public RepoListini()
        {
            _db = new GSDataModel();
        }

        /// <summary>
        /// clear
        /// </summary>
        public void Dispose()
        {
            if (_db != null)
            {
                _db.Dispose();
                // Nulling the field makes a repeated Dispose do nothing.
                _db = null;
            }
        }

        /// <summary>
        /// Listino : DesListino
        /// </summary>
        public List<KeyValuePair> getListaListini
        {
            get
            {
                // Only rows with FlgAttivo equal to 1 are kept; the query runs again on every read
                // of the property.
                List<KeyValuePair> l = _db.Bas_Listini
                    .Where(p => p.FlgAttivo == 1)
                    .OrderBy(p => p.DesListino)
                    .Select(p => new KeyValuePair { Key = p.IdListino, Value = p.DesListino })
                    .ToList();
                // A blank entry with key 0 goes first, ahead of the sorted lists.
                l.Insert(0, new KeyValuePair { Key = 0L, Value = "" });
                return l;
            }
        }

        /// <summary>
        /// return the listino by id
        /// </summary>
        public Bas_Listini getListinoById(int id)
        {
            // Returns null when no id matches; inactive lists are found too.
            return _db.Bas_Listini.Where(p => p.IdListino == id).FirstOrDefault();
        }

    }
}

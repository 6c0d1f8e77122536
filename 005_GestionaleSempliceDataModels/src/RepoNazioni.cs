/*
 * Nations as KeyValuePair items of IdNazione and DesNazione, sorted by description, for selection
 * lists.
 */
using GestionaleSempliceDataModels.PrivateModels;
using System;
using System.Collections.Generic;
using System.Linq;

namespace GestionaleSempliceDataModels
{
    /// <summary>
    /// Nation list, cached in a static field shared by every instance until ResetNazioni clears
    /// it.
    /// </summary>
    public class RepoNazioni : IDisposable
    {
        GSDataModel _db;
        private static List<KeyValuePair> stlistaNazioni;
        public RepoNazioni()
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

        public static void ResetNazioni()
        {
            stlistaNazioni = null;
        }

        /// <summary>
        /// A method, unlike ListaCategorie; the first call loads the static list, and later calls
        /// from any instance return it without touching _db until ResetNazioni.
        /// </summary>
        public List<KeyValuePair> ListaNazioni()
        {
            if (stlistaNazioni == null)
            {
                stlistaNazioni = _db.Bas_Nazioni.OrderBy(p => p.DesNazione)
                    .Select(p => new KeyValuePair { Key = p.IdNazione, Value = p.DesNazione }).ToList();
                // Key 0 with empty text heads the list as a blank first entry; an empty table
                // yields just this entry.
                stlistaNazioni.Insert(0, new KeyValuePair { Key = 0, Value = "" });
            }
            return stlistaNazioni;
        }
    }
}

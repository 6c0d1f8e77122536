/*
 * Caches the Bas_ContoSpese rows, sorted by description with a blank Key 0 entry first, in a
 * static list that all instances share. ResetContoSpese clears that list so the next read reloads
 * it through the reading instance's GSDataModel.
 */
using GestionaleSempliceDataModels.PrivateModels;
using System;
using System.Collections.Generic;
using System.Linq;

namespace GestionaleSempliceDataModels
{
    public class RepoContoSpese : IDisposable
    {
        GSDataModel _db;

        private static List<KeyValuePair> stlistaContoSpese;

        public RepoContoSpese()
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

        public static void ResetContoSpese()
        {
            stlistaContoSpese =null;
        }

        public List<KeyValuePair> ListaContoSpese
        {
            get
            {
                if (stlistaContoSpese == null)
                {
                    stlistaContoSpese = _db.Bas_ContoSpese
                    .OrderBy(p => p.DesContoSpese)
                    .Select(p => new KeyValuePair()
                    {
                        Key = p.IdContoSpese,
                        Value = p.DesContoSpese
                    }).ToList();
                    stlistaContoSpese.Insert(0, new KeyValuePair() { Key = 0, Value = "" }); // aggiungo una stringa vuota come primo elemento.
                }
                // Returns the cached list itself, not a copy, so a change a caller makes to it is
                // seen by every later reader until a reset.
                return stlistaContoSpese;
            }
        }
    }
}

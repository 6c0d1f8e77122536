/*
 * Caches the Produttore rows, sorted by nome with a blank Key 0 entry first, in a static list
 * shared by all instances. The list is built on the first read through that instance's GSDataModel
 * and kept until ResetRepoProduttori clears it.
 */
using GestionaleSempliceDataModels.PrivateModels;
using System;
using System.Collections.Generic;
using System.Linq;

namespace GestionaleSempliceDataModels
{
    public class RepoProduttori : IDisposable
    {
        GSDataModel _db;

        private static List<KeyValuePair> stlistaRepoProduttori;

        public RepoProduttori()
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

        public static void ResetRepoProduttori()
        {
            stlistaRepoProduttori = null;
        }

        public List<KeyValuePair> ListaProduttori
        {
            get
            {
                if (stlistaRepoProduttori == null)
                {
                    stlistaRepoProduttori = _db.Produttore.OrderBy(p => p.nome)
                     .Select(p => new KeyValuePair()
                     {
                         Key = p.idProduttore,
                         Value = p.nome
                     }).ToList();
                    // With producers B and A loaded, the list becomes "", A, B; callers receive
                    // this same list instance each time.
                    stlistaRepoProduttori.Insert(0, new KeyValuePair() { Key = 0, Value = "" }); // aggiungo una stringa vuota come primo elemento.
                }
                return stlistaRepoProduttori;
            }
        }
    }
}

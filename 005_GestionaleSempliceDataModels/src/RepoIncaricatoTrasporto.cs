/*
 * Loads the Bas_IncaricatoTrasporto rows once into a static list that all instances share, sorted
 * by description with a blank entry first. The list is handed out as plain key/value pairs, and
 * the entry flagged as default is returned separately. ResetRepoIncaricatoTrasporto clears the
 * list so the next read queries again through that instance's context.
 */
using GestionaleSempliceDataModels.PrivateModels;
using System;
using System.Collections.Generic;
using System.Linq;

namespace GestionaleSempliceDataModels
{
    public class RepoIncaricatoTrasporto : IDisposable
    {
        GSDataModel _db;

        /// <summary>
        /// Null until the first read; it then serves every instance until reset.
        /// </summary>
        private static List<KeyValuePairPredefinito> stlistaRepoIncaricatoTrasporto;

        public RepoIncaricatoTrasporto()
        {
            _db = new GSDataModel();
        }

        public void Dispose()
        {
            if (_db != null)
            {
                _db.Dispose();
                // A second Dispose does nothing, and after disposal only an already filled cache
                // can be read.
                _db = null;                     // libero la risorsa per
            }
        }

        public static void ResetRepoIncaricatoTrasporto()
        {
            stlistaRepoIncaricatoTrasporto = null;
        }

        private List<KeyValuePairPredefinito> getListaRepoIncaricatoTrasporto
        {
            get
            {
                if (stlistaRepoIncaricatoTrasporto == null)
                {
                    stlistaRepoIncaricatoTrasporto = _db.Bas_IncaricatoTrasporto.OrderBy(p => p.DesIncTras)
                     .Select(p => new KeyValuePairPredefinito()
                     {
                         Key = p.IdIncTras,
                         Value = p.DesIncTras,
                         predefinito = p.Predefinito
                     }).ToList();
                    // Kept at index 0 and never flagged, so Predefinito skips it.
                    stlistaRepoIncaricatoTrasporto.Insert(0, new KeyValuePairPredefinito() { Key = 0, Value = "", predefinito = false }); // aggiungo una stringa vuota come primo elemento.
                }
                return stlistaRepoIncaricatoTrasporto;
            }
        }
        /// <summary>
        /// Builds new pairs on each read, so editing the returned list leaves the cache untouched.
        /// </summary>
        public List<KeyValuePair> ListaRepoIncaricatoTrasporto => getListaRepoIncaricatoTrasporto.Select(p => new KeyValuePair() { Key = p.Key, Value = p.Value }).ToList();
        /// <summary>
        /// The first flagged row in description order, or the default when no row is flagged.
        /// </summary>
        public KeyValuePair Predefinito => getListaRepoIncaricatoTrasporto.Where(p => p.predefinito == true).Select(p => new KeyValuePair() { Key = p.Key, Value = p.Value }).FirstOrDefault();
    }
}

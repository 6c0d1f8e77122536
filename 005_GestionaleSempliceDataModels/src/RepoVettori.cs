/*
 * Caches carriers from Vettore in a static list that every instance shares, ordered by nome and
 * starting with a blank, unflagged entry with key 0. ListaVettori and Predefinito both read
 * through the private getter. The first returns fresh copies without the predefinito flag, and the
 * second returns the first flagged carrier. ResetVettori clears the list, so the next read reloads
 * it through this instance's GSDataModel.
 */
using GestionaleSempliceDataModels.PrivateModels;
using System;
using System.Collections.Generic;
using System.Linq;

namespace GestionaleSempliceDataModels
{
    public class RepoVettori : IDisposable
    {
        GSDataModel _db = null;
        public RepoVettori()
        {
            _db = new GSDataModel();
        }

        public void Dispose()
        {
            if (_db != null)
                _db.Dispose(); _db = null;
        }

        #region Cache listaVettori
        //Evitare la connessione al database ogni singola volta

        private static List<KeyValuePairPredefinito> stlistaVettori;
        /// <summary>
        /// Reset lista vettori
        /// </summary>
        public static void ResetVettori()
        {
            stlistaVettori = null;
        }

        /// <summary>
        /// Aggiungo in testa 
        /// </summary>
        private List<KeyValuePairPredefinito> getListaVettori
        {
            get
            {
                // Loading needs a live _db, but once the list is filled, reads work without the
                // database, even after Dispose.
                if (stlistaVettori == null)
                {
                    stlistaVettori = _db.Vettore.OrderBy(p => p.nome).Select(p => new KeyValuePairPredefinito { Key = p.idVettore, Value = p.nome, predefinito = p.predefinito }).ToList();
                    stlistaVettori.Insert(0, new KeyValuePairPredefinito { Key = 0, Value = "", predefinito = false });
                }
                return stlistaVettori;
            }
        }

        /// <summary>
        ///  Lista generica
        /// </summary>
        public List<KeyValuePair> ListaVettori
        {
            get
            {
                return getListaVettori.Select(p => new KeyValuePair { Key = p.Key, Value = p.Value }).ToList();
            }
        }

        /// <summary>
        /// Vettore predefinito
        /// </summary>
        public KeyValuePair Predefinito
        {
            get
            {
                // With no flagged carrier this gives the default of KeyValuePair; with several,
                // the first in nome order wins.
                return getListaVettori.Where(p => p.predefinito == true).Select(p => new KeyValuePair { Key = p.Key, Value = p.Value }).FirstOrDefault();
            }
        }

        #endregion
    }
}

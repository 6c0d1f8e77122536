/*
 * Caches the stock movement types from TipoMovimento in static fields that every instance shares.
 * Rows with segno true form the carico list and its default id, and rows with segno false form the
 * scarico ones. Each list is ordered by codice, labelled "codice - causale" and starts with a
 * blank entry with key 0. Each Reset method clears one list together with its default id, so the
 * next read queries again through this instance's GSDataModel.
 */
using GestionaleSempliceDataModels.PrivateModels;
using System;
using System.Collections.Generic;
using System.Linq;

namespace GestionaleSempliceDataModels
{
    public class RepoTipoMovimentiMagazzino : IDisposable
    {
        GSDataModel _db = null;
        public RepoTipoMovimentiMagazzino()
        {
            _db = new GSDataModel();
        }

        public void Dispose()
        {
            if (_db != null)
                _db.Dispose(); _db = null;
        }

        #region Cache tipi movimento
        //Evitare la connessione al database ogni singola volta
        private static int stMovScaricoPredefinito;
        private static int stMovCaricoPredefinito;
        private static List<KeyValuePair> stlistaMovCarico;
        private static List<KeyValuePair> stlistaMovScarico;

        /// <summary>
        /// Reset lista mov di carico
        /// </summary>
        public static void ResetMovCarico()
        {
            stlistaMovCarico = null;
            stMovCaricoPredefinito = 0;
        }
        /// <summary>
        /// Reset lista mov di scarico
        /// </summary>
        public static void ResetMovScarico()
        {
            stlistaMovScarico = null;
            stMovScaricoPredefinito = 0;
        }

        /// <summary>
        /// Lista movimenti di carico
        /// </summary>
        public List<KeyValuePair> ListaMovCarico
        {
            get
            {
                if (stlistaMovCarico == null)
                {
                    // For codice "C1" and causale "Reso" the label is "C1 - Reso". Callers get the
                    // cached list itself, so any change they make to it reaches every later
                    // reader.
                    stlistaMovCarico = _db.TipoMovimento.Where(p => p.segno == true).OrderBy(p => p.codice).Select(p => new KeyValuePair { Key = p.idTipoMovimento, Value = p.codice + " - " + p.causale }).ToList();
                    stlistaMovCarico.Insert(0, new KeyValuePair { Key = 0, Value = "" });
                }
                return stlistaMovCarico;
            }
        }
        /// <summary>
        /// Lista movimenti di scarico
        /// </summary>
        public List<KeyValuePair> ListaMovScarico
        {
            get
            {
                if (stlistaMovScarico == null)
                {
                    stlistaMovScarico = _db.TipoMovimento.Where(p => p.segno == false).OrderBy(p => p.codice).Select(p => new KeyValuePair { Key = p.idTipoMovimento, Value = p.codice + " - " + p.causale }).ToList();
                    stlistaMovScarico.Insert(0, new KeyValuePair { Key = 0, Value = "" });
                }
                return stlistaMovScarico;
            }
        }

        /// <summary>
        /// Movimento di carico predefinito
        /// </summary>
        public int MovCaricoPredefinito
        {
            get
            {
                // A missing default also gives 0, so when no row is flagged predefinito true, the
                // query runs again on every read.
                if (stMovCaricoPredefinito == 0)
                {
                    // predefinito is nullable, and == true skips null rows. With several flagged
                    // rows, whichever the unordered query returns first wins.
                    stMovCaricoPredefinito = _db.TipoMovimento.Where(p => p.segno == true && p.predefinito == true).Select(p => p.idTipoMovimento).FirstOrDefault();
                }
                return stMovCaricoPredefinito;
            }
        }

        /// <summary>
        /// Movimento di scarico predefinito
        /// </summary>
        public int MovScaricoPredefinito
        {
            get
            {
                if (stMovScaricoPredefinito == 0)
                {
                    // Works like MovCaricoPredefinito but with segno false, including the repeated
                    // query when nothing is flagged.
                    stMovScaricoPredefinito = _db.TipoMovimento.Where(p => p.segno == false && p.predefinito == true).Select(p => p.idTipoMovimento).FirstOrDefault();
                }
                return stMovScaricoPredefinito;
            }
        }

        #endregion
    }
}

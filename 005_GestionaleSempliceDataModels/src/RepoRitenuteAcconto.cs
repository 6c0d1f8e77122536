using GestionaleSempliceDataModels.PrivateModels;
using System;
using System.Collections.Generic;
using System.Linq;

namespace GestionaleSempliceDataModels
{
    /// <summary>
    /// Controller per le Ritenute di Acconto.
    /// <para>aggiornato a ver: 1.0.0</para>
    /// <para>data: 06/02/2018</para>
    /// <para>ultima modifica: n.d.</para>
    /// </summary>
    public class RepoRitenuteAcconto : IDisposable
    {
        private GSDataModel _db;

        /// <summary>
        /// Static, so one cached list is shared by every instance and outlives their disposal; it
        /// is loaded through whichever instance reads it first.
        /// </summary>
        private static List<RitenuteAcconto> stRepoRitenuteAcconto;

        public RepoRitenuteAcconto()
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

        /// <summary>
        /// resetta la lista static delle Ritenute di Acconto - serve per aggiornare coerentemente i dati nella pagina
        /// </summary>
        public static void ResetRitenuteAcconto()
        {
            stRepoRitenuteAcconto = null;
        }

        /// <summary>
        /// ritorna la lista delle Ritenute di Acconto.
        /// <para>Object : id, descrizione, tasso</para>
        /// </summary>
        public List<RitenuteAcconto> ListaRitenuteAcconto
        {
            get
            {
                // The database is queried only while the cache is empty, so after
                // ResetRitenuteAcconto the next read reloads it.
                if (stRepoRitenuteAcconto == null)
                {
                    stRepoRitenuteAcconto = _db.Bas_Ritenute
                        .OrderBy(p => p.Tasso)
                        .Select(p => new RitenuteAcconto
                        {
                            IdRitenuta = p.IdRitenuta,
                            Descrizione = p.Descrizione,
                            Tasso = p.Tasso
                        }).ToList();
                    // Inserted after sorting so the blank entry always stays first; getRitenuta(0)
                    // returns it rather than null.
                    stRepoRitenuteAcconto.Insert(0, new RitenuteAcconto { IdRitenuta = 0, Descrizione = "", Tasso = 0 });
                }
                return stRepoRitenuteAcconto;
            }
        }

        /// <summary>
        /// ritorna la ritenuta in base all'id
        /// </summary>
        public RitenuteAcconto getRitenuta(int id)
        {
            // Searches the cache, so an id added to the table since loading gives null until a
            // reset.
            return ListaRitenuteAcconto.Where(p => p.IdRitenuta == id).FirstOrDefault();
        }
    }
}

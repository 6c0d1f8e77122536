/*
 * Caches the expense definitions from Bas_Spese in a static list shared by all instances, with a
 * blank entry first. ResetRepoSpese forces a reload on the next read. The lookups filter that
 * cached list in memory.
 */
using GestionaleSempliceDataModels.PrivateModels;
using System;
using System.Collections.Generic;
using System.Linq;

namespace GestionaleSempliceDataModels
{
    public class RepoSpese : IDisposable
    {
        private GSDataModel _db;
        public RepoSpese()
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
        /// Null means not loaded. It is filled on the first read of ListaSpese, through that
        /// instance's context.
        /// </summary>
        private static List<Spese> stRepoSpese;

        public static void ResetRepoSpese()
        {
            RepoSpese.stRepoSpese = null;
        }

        public List<Spese> ListaSpese
        {
            get
            {
                if (RepoSpese.stRepoSpese == null)
                {
                    // Inactive expenses are cached too, and ListaSpeseAttivi filters them later.
                    // IdIva is read through the related Iva entity.
                    RepoSpese.stRepoSpese = _db.Bas_Spese.OrderBy(p => p.DesSpese)
                                                        .Select(p => new Spese()
                                                        {
                                                            IdSpese = p.IdSpese,
                                                            DesSpese = p.DesSpese,
                                                            Importo = p.Importo,
                                                            IdIva = p.Iva.idIva,
                                                            FlgAttivo = p.FlgAttivo
                                                        })
														.ToList();
                    // The blank entry has FlgAttivo 1, so it also heads the list of active
                    // expenses.
                    RepoSpese.stRepoSpese.Insert(0, new Spese() { IdSpese = 0, DesSpese = "", Importo = 0, IdIva = 0, FlgAttivo = 1 });
                }
                return RepoSpese.stRepoSpese;
            }
        }

        public List<Spese> ListaSpeseAttivi()
        {
            return ListaSpese.Where(p => p.FlgAttivo == 1).ToList();
        }

        public Spese getSpese(int idSpese)
        {
            // getSpese(0) returns the blank entry. An unknown id returns the default value.
            return ListaSpese.Where(p => p.IdSpese == idSpese).FirstOrDefault();
        }

    }
}

/*
 * Computes the next progressive number for purchase invoices of a given type and year, using one
 * data context opened in the constructor and released by Dispose.
 */
using System;
using System.Linq;

namespace GestionaleSempliceDataModels
{
    public class RepoFatturaAcquisto : IDisposable
    {
        private GSDataModel _db;

        public RepoFatturaAcquisto()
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

        public int? getNewProgressivo(Int16 tipologia, int Anno, int IdNumDoc)
        {

            int? prog;

            prog = 0;

            // An IdNumDoc of 0 skips the numbering filter; otherwise only invoices with that
            // IdNumDoc count.
            if (IdNumDoc == 0)
            prog = (from p in _db.FatturaAcquisto where p.Tipologia == tipologia && p.data.Value.Year== Anno orderby p.Progressivo descending select p.Progressivo).FirstOrDefault();
            else
                prog = (from p in _db.FatturaAcquisto where p.Tipologia == tipologia && p.data.Value.Year == Anno && p.IdNumDoc == IdNumDoc orderby p.Progressivo descending select p.Progressivo).FirstOrDefault();

            // With no match the query yields a default, so numbering starts at 1; a highest value
            // of 41 gives 42.
            if (!prog.HasValue) prog = 0;

                prog = prog + 1;

            return prog;

        }

    }
}

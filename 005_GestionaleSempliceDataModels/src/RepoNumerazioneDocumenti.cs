/*
 * Reads document numbering series. The full series list is cached in a static field that all
 * instances share until ResetNumerazioneDocumenti clears it, and the active-series filter works on
 * that cache. The sales-register names and the single-series lookup query the instance's context
 * on every call instead.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Linq.Expressions;

namespace GestionaleSempliceDataModels
{
    public class RepoNumerazioneDocumenti : IDisposable
    {
        GSDataModel _db;

        public RepoNumerazioneDocumenti()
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

        static List<GestionaleSempliceDataModels.PrivateModels.NumerazioneDocumenti> stNumerazioneDocumenti;

        public static void ResetNumerazioneDocumenti()
        {
            stNumerazioneDocumenti = null;
        }

        public List<GestionaleSempliceDataModels.PrivateModels.NumerazioneDocumenti> ListaNumerazioneDocumenti
        {
            get
            {
                if (stNumerazioneDocumenti == null)
                {
                    stNumerazioneDocumenti = _db.Bas_NumerazioneDocumenti.OrderBy(p => p.NameNumDoc).
                        Select(p => new GestionaleSempliceDataModels.PrivateModels.NumerazioneDocumenti { IdNumDoc = p.IdNumDoc, NameNumDoc = p.NameNumDoc, IdTipoDoc = p.IdTipoDoc, FlgAttivo = p.FlgAttivo }).ToList();
                    // The blank entry has IdTipoDoc 0 and FlgAttivo 1, so
                    // ListaNumerazioneDocumentiAttivi keeps it first for any document type.
                    stNumerazioneDocumenti.Insert(0, new GestionaleSempliceDataModels.PrivateModels.NumerazioneDocumenti { IdNumDoc = 0, NameNumDoc = "", IdTipoDoc = 0, FlgAttivo = 1 });
                }

                return stNumerazioneDocumenti;
            }
        }

        public IEnumerable<GestionaleSempliceDataModels.PrivateModels.NumerazioneDocumenti> getNumerazioneDocumentiRegistroVendite
        {
            get
            {
                // Grouping by name returns each series name once, even when it appears under both
                // type ids; only NameNumDoc is filled in.
                return _db.Bas_NumerazioneDocumenti.Where(p => p.IdTipoDoc == 1 || p.IdTipoDoc == 2).
                    GroupBy(p => p.NameNumDoc).Select(g => new GestionaleSempliceDataModels.PrivateModels.NumerazioneDocumenti { NameNumDoc = g.Key }).ToList();
            } 
        }

        public List<GestionaleSempliceDataModels.PrivateModels.NumerazioneDocumenti> ListaNumerazioneDocumentiAttivi(Int16 idtipoDoc)
        {
            // Keeps active series of the given type plus those with type 0; for type 3, a series
            // with IdTipoDoc 3 and FlgAttivo 1 passes, and one with FlgAttivo 0 does not.
            return ListaNumerazioneDocumenti.Where(p => p.FlgAttivo == 1 && (p.IdTipoDoc == idtipoDoc || p.IdTipoDoc == 0)).ToList();
        }

        public GestionaleSempliceDataModels.PrivateModels.NumerazioneDocumenti getNumerazioneDocumento(int idNumDoc)
        {
            // Returns null when no series has that id; unlike the cached list, this reads the
            // current database row.
            return _db.Bas_NumerazioneDocumenti.Where(p => p.IdNumDoc == idNumDoc)
                .Select(p => new GestionaleSempliceDataModels.PrivateModels.NumerazioneDocumenti { IdNumDoc = p.IdNumDoc, NameNumDoc = p.NameNumDoc, IdTipoDoc = p.IdTipoDoc, FlgAttivo = p.FlgAttivo })
                .FirstOrDefault();
        }
    }
}

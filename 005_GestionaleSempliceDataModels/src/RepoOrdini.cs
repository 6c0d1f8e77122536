/*
 * Computes and checks the sequence numbers (numero) of Ordine documents, and maps document type
 * and invoice subtype codes to Italian labels. getNewProgressivo returns one past the highest
 * number used in a year and numbering series. ValidaProgressivo checks that a proposed number
 * keeps numbers in date order within that year and series and does not repeat one. Both methods
 * share a rule: unless NumeraSeparatamenteNCF is set, sales invoices and customer credit notes
 * draw from one common sequence. ValidaProgressivo is static and uses the context the caller
 * passes in, not an instance's.
 */
using GS35DataModel;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;

namespace GestionaleSempliceDataModels
{
    public class RepoOrdini : IDisposable
    {
        private GSDataModel _db;
        public RepoOrdini()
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

        public long? getNewProgressivo(short tipologia, int Anno, short IdNumDoc, bool NumeraSeparatamenteNCF)
        {
           
            short? FiltroIdNumDoc = null;
            long? lsProgressivo = null;

            // IdNumDoc 0 leaves the filter null, so rows are compared against a null series
            // instead of the value 0.
            if (IdNumDoc != 0)
            {
                FiltroIdNumDoc = IdNumDoc;
            }

            // Normally only the requested type counts. When the numbering is shared, invoices and
            // credit notes are pooled. For example, if the last invoice is 41 and the last credit
            // note is 43 in the same year and series, both types get 44 next.
            short[] tipologieAmmesse = { tipologia };
            if (!NumeraSeparatamenteNCF)
            {
                
                if (tipologia == (short)enTipodocumento.Fatture_di_vendita || tipologia == (short)enTipodocumento.Note_di_credito_da_clienti)
                {
                    tipologieAmmesse = new short[] { (short)enTipodocumento.Note_di_credito_da_clienti, (short)enTipodocumento.Fatture_di_vendita };
                }

            }

            

            // Rows are sorted by numero descending, so the first value is the highest number.
            // FirstOrDefault gives null when no row matches.
            lsProgressivo = _db.Ordine.Where(p => tipologieAmmesse.Contains(p.tipologia) && p.dataOrdine.Value.Year == Anno && p.IdNumDoc == FiltroIdNumDoc)
                                      .OrderByDescending(p => p.numero)
                                      .Select(p => p.numero)
                                      .FirstOrDefault();
           

            // A year or series with no documents yet starts at 0, so the first number returned is
            // 1.
            if (lsProgressivo == null) lsProgressivo = 0;

            lsProgressivo = lsProgressivo + 1;

            return lsProgressivo;
        }

        /// <summary>
        /// Returns true only when no other document conflicts with Progressivo in the same year,
        /// series and pooled types. A conflict is a document dated on an earlier day with a higher
        /// number, one dated on a later day with a lower number, or any document with the same
        /// number. For example, with 5 on 10 March and 7 on 20 March, proposing 6 on 15 March
        /// passes, but 8 on 15 March fails because of 7.
        /// </summary>
        public static bool ValidaProgressivo(GSDataModel _db,long Progressivo, int IdOrdine, short tipologia,DateTime Data, short IdNumDoc, bool NumeraSeparatamenteNCF)
        {
            short? FiltroIdNumDoc = null;
            long? lsProgressivo = null;
           

            if (IdNumDoc != 0)
            {
                FiltroIdNumDoc = IdNumDoc;
            }

            short[] tipologieAmmesse = { tipologia };
            if (!NumeraSeparatamenteNCF)
            {

                if (tipologia == (short)enTipodocumento.Fatture_di_vendita || tipologia == (short)enTipodocumento.Note_di_credito_da_clienti)
                {
                    tipologieAmmesse = new short[] { (short)enTipodocumento.Note_di_credito_da_clienti, (short)enTipodocumento.Fatture_di_vendita };
                }

            }

            // TruncateTime compares whole days, so documents on the same day as Data can only
            // conflict by having an equal number.
            lsProgressivo = _db.Ordine.Where(p => 
                ((DbFunctions.TruncateTime(p.dataOrdine.Value) < DbFunctions.TruncateTime(Data) &&
                tipologieAmmesse.Contains(p.tipologia) && 
                p.dataOrdine.Value.Year == Data.Year && p.IdNumDoc == FiltroIdNumDoc && 
                p.numero > Progressivo)
                || (DbFunctions.TruncateTime(p.dataOrdine.Value) > DbFunctions.TruncateTime(Data) &&
                tipologieAmmesse.Contains(p.tipologia) &&
                p.dataOrdine.Value.Year == Data.Year && p.IdNumDoc == FiltroIdNumDoc &&
                p.numero < Progressivo)
                || (tipologieAmmesse.Contains(p.tipologia) &&
                p.dataOrdine.Value.Year == Data.Year && p.IdNumDoc == FiltroIdNumDoc &&
                p.numero == Progressivo))
                && p.idOrdine != IdOrdine                
                      )
                                      .OrderByDescending(p => p.numero)
                                      .Select(p => p.numero)
                                      .FirstOrDefault();

            // lsProgressivo is null only when the query found no conflicting row.
            return lsProgressivo == null ;

            

            
        }

        /// <summary>
        /// The dictionary is rebuilt on every call. An id not in it throws KeyNotFoundException,
        /// which is caught and turned into an empty string.
        /// </summary>
        public static string getDesTipologiaDocumenti(int id)
        {
            try
            {

                Dictionary<int, string> descrizioni = new Dictionary<int, string>()
                                                    {
                                                        {(int)enTipodocumento.Fatture_di_vendita , "Fattura" },
                                                        {(int)enTipodocumento.Ricevute_Fiscali , "Ricevuta Fiscale" },
                                                        {(int)enTipodocumento.Note_di_credito_da_clienti , "Nota Credito" },
                                                        {(int)enTipodocumento.Preventivi_a_clienti , "Preventivo" },
                                                        {(int)enTipodocumento.Documenti_di_trasporto_a_clienti , "Doc. di Trasporto" },
                                                        {(int)enTipodocumento.Ordini_da_clienti, "Ordine" }
                                                    };

                return descrizioni[id];
            }
            catch (Exception)
            {
                return "";
            }
        }
        /// <summary>
        /// Same lookup scheme for the four invoice subtypes. An unknown id returns "".
        /// </summary>
        public static string getDesSottoTipoFattura(int id)
        {
            try
            {

                Dictionary<int, string> descrizioni = new Dictionary<int, string>()
                                                    {
                                                        {(int)enSottoTipoDocumento.Sottotipo_Fattura , "Fattura" },
                                                        {(int)enSottoTipoDocumento.Sottotipo_Fattura_Accompagnatoria , "Fattura Accompagnatoria" },
                                                        {(int)enSottoTipoDocumento.Sottotipo_Fattura_Differita , "Fattura Differita" },
                                                        {(int)enSottoTipoDocumento.Sottotipo_Fattura_Acconto_Parz , "Fattura Acconto" }
                                                    };

                return descrizioni[id];
            }
            catch (Exception)
            {
                return "";
            }
        }
    }
}

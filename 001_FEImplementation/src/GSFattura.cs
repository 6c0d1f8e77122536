/*
 * Builds one Italian electronic invoice for an invoice id and saves it as indented XML.
 * CreaFattura reads seller, buyer-and-document, line and VAT-summary data through DAL stored
 * procedures, then copies them into a FatturaOrdinaria header and a single body. It then names the
 * file from the seller's VAT id and the transmission progressive, writes it under PathSave, and
 * returns the library's validation result. ConnectionString and PathSave must be set before the
 * call, and FileName and FullPathName are set by it.
 */
using FatturaElettronica;
using FatturaElettronica.Common;
using FatturaElettronica.Defaults;
using FatturaElettronica.Extensions;
using FatturaElettronica.Ordinaria;
using FatturaElettronica.Ordinaria.FatturaElettronicaBody;
using FatturaElettronica.Ordinaria.FatturaElettronicaBody.DatiBeniServizi;
using FEImplementation.DataModel;
using FEImplementation.Services;
using System;
using System.Collections.Generic;
using MySql.Data.MySqlClient;
using System.IO;
using System.Xml;

namespace FEImplementation
{
    public class GSFattura
    {
        public string ConnectionString { get; set; }

        /// <summary>
        /// Target folder for the XML file. It must be set before CreaFattura, since Path.Combine
        /// throws on null.
        /// </summary>
        public string PathSave { get; set; }

        /// <summary>
        /// Set by CreaFattura to the seller country and VAT code, an underscore, the progressive
        /// and .xml.
        /// </summary>
        public string FileName { get; set; }

        /// <summary>
        /// Set by CreaFattura to PathSave joined with FileName.
        /// </summary>
        public string FullPathName { get; set; }

        /// <summary>
        /// The file is written before validation runs, so it exists even when the returned result
        /// has errors. Callers check IsValid to decide whether to use it.
        /// </summary>
        public FluentValidation.Results.ValidationResult CreaFattura(long idFattura)
        {
            // The transmitter country is fixed to IT, and its code comes from the seller row
            // below.
            FatturaOrdinaria fattura = FatturaOrdinaria.CreateInstance(Instance.Privati);
            (fattura.FatturaElettronicaHeader.DatiTrasmissione.IdTrasmittente as FatturaElettronica.Common.IdFiscaleIVA).IdPaese = "IT";

            // Only this one body is built, and it joins the invoice once its lines and summaries
            // are filled.
            FatturaElettronicaBody fatturaElettronicaBody = new FatturaElettronicaBody();
           
            // All reads happen inside this block, so the context is disposed before the file is
            // written. Writing uses only data already in memory.
            using (DAL dal = new DAL(this.ConnectionString))
            {
                FE_DatiCedentePrestatore datiCedentePrestatore = dal.GetDatiCedentePrestatore(idFattura);
                (fattura.FatturaElettronicaHeader.DatiTrasmissione.IdTrasmittente as FatturaElettronica.Common.IdFiscaleIVA).IdCodice = datiCedentePrestatore.IdTrasmittente;
                fattura.FatturaElettronicaHeader.DatiTrasmissione.ProgressivoInvio = datiCedentePrestatore.ProgressivoInvio;
                // A stored value that contains .xml is treated as a file name. For example,
                // IT123_A1b.xml becomes it123_a1b and then a1b, which is the text after the first
                // underscore, or the whole string if there is none. The check is case-sensitive,
                // so a value ending in .XML is kept as set above.
                if (datiCedentePrestatore.ProgressivoInvio.IndexOf(".xml") > -1)
                {
                    string progressivoInvio = datiCedentePrestatore.ProgressivoInvio.ToLower().Replace(".xml", "");
                    progressivoInvio = progressivoInvio.Substring(progressivoInvio.IndexOf("_") + 1);
                    fattura.FatturaElettronicaHeader.DatiTrasmissione.ProgressivoInvio = progressivoInvio;
                }
                (fattura.FatturaElettronicaHeader.CedentePrestatore.DatiAnagrafici as FatturaElettronica.Common.DatiAnagrafici).IdFiscaleIVA.IdPaese = datiCedentePrestatore?.IdPaese;
                (fattura.FatturaElettronicaHeader.CedentePrestatore.DatiAnagrafici as FatturaElettronica.Common.DatiAnagrafici).IdFiscaleIVA.IdCodice = datiCedentePrestatore?.IdIvaCedentePrestatore;
                (fattura.FatturaElettronicaHeader.CedentePrestatore.DatiAnagrafici as FatturaElettronica.Common.DatiAnagrafici).Anagrafica.Denominazione = datiCedentePrestatore?.Denominazione;
                fattura.FatturaElettronicaHeader.CedentePrestatore.DatiAnagrafici.RegimeFiscale = datiCedentePrestatore?.RegimeFiscale;
                (fattura.FatturaElettronicaHeader.CedentePrestatore.Sede as Località).Indirizzo = datiCedentePrestatore?.Indirizzo;
                (fattura.FatturaElettronicaHeader.CedentePrestatore.Sede as Località).CAP = datiCedentePrestatore?.Cap;
                (fattura.FatturaElettronicaHeader.CedentePrestatore.Sede as Località).Comune = datiCedentePrestatore?.Comune;
                (fattura.FatturaElettronicaHeader.CedentePrestatore.Sede as Località).Provincia = datiCedentePrestatore?.Provincia;
                (fattura.FatturaElettronicaHeader.CedentePrestatore.Sede as Località).Nazione = datiCedentePrestatore?.Nazione;

                // REA fields are copied even when null. Only CapitaleSociale is guarded, and it is
                // written only when it is above zero.
                fattura.FatturaElettronicaHeader.CedentePrestatore.IscrizioneREA.Ufficio = datiCedentePrestatore?.Ufficio;
                fattura.FatturaElettronicaHeader.CedentePrestatore.IscrizioneREA.NumeroREA = datiCedentePrestatore?.NumeroRea;
                if (datiCedentePrestatore.CapitaleSociale > 0)
                    fattura.FatturaElettronicaHeader.CedentePrestatore.IscrizioneREA.CapitaleSociale = datiCedentePrestatore.CapitaleSociale;
                fattura.FatturaElettronicaHeader.CedentePrestatore.IscrizioneREA.SocioUnico = datiCedentePrestatore?.SocioUnico;
                fattura.FatturaElettronicaHeader.CedentePrestatore.IscrizioneREA.StatoLiquidazione = datiCedentePrestatore?.StatoLiquidazione;

                FE_DatiCessionarioCommittente datiCessionarioCommittente = dal.GetDatiCessionarioCommittenteById(idFattura);
                
                // With FEFlgViaPec equal to 1 the invoice uses format FPR12, the buyer's Pec as
                // destination address and the fixed recipient code 0000000. With any other flag
                // value, the recipient code decides the format below.
                if (datiCessionarioCommittente?.FEFlgViaPec == 1)
                { 
                    fattura.FatturaElettronicaHeader.DatiTrasmissione.FormatoTrasmissione = "FPR12";
                    fattura.FatturaElettronicaHeader.DatiTrasmissione.PECDestinatario = datiCessionarioCommittente?.Pec;
                    fattura.FatturaElettronicaHeader.DatiTrasmissione.CodiceDestinatario = "0000000";
                }
                else
                {
                    fattura.FatturaElettronicaHeader.DatiTrasmissione.CodiceDestinatario = datiCessionarioCommittente?.FECodIdentificativoDestinatario;
                    // A 7-character recipient code selects FPR12, and any other length selects
                    // FPA12; a missing code is left to the validation to report.
                    fattura.FatturaElettronicaHeader.DatiTrasmissione.FormatoTrasmissione = datiCessionarioCommittente?.FECodIdentificativoDestinatario?.Length == 7 ? "FPR12" : "FPA12";
                }

                // A non-empty VAT code sets the buyer's IdFiscaleIVA from country plus code and
                // leaves CodiceFiscale unset. Otherwise only CodiceFiscale is filled. A code of
                // only spaces counts as present.
                if (datiCessionarioCommittente.IdFiscaleIVAIdCodice != null && !datiCessionarioCommittente.IdFiscaleIVAIdCodice.Equals(""))
                {
                    (fattura.FatturaElettronicaHeader.CessionarioCommittente.DatiAnagrafici as FatturaElettronica.Common.DatiAnagrafici).IdFiscaleIVA.IdPaese = datiCessionarioCommittente.IdFiscaleIVAIdPaese;
                    (fattura.FatturaElettronicaHeader.CessionarioCommittente.DatiAnagrafici as FatturaElettronica.Common.DatiAnagrafici).IdFiscaleIVA.IdCodice = datiCessionarioCommittente.IdFiscaleIVAIdCodice;
                }
                else
                    (fattura.FatturaElettronicaHeader.CessionarioCommittente.DatiAnagrafici as FatturaElettronica.Common.DatiAnagrafici).CodiceFiscale = datiCessionarioCommittente.IdFiscaleIVACodiceFiscale;

                (fattura.FatturaElettronicaHeader.CessionarioCommittente.DatiAnagrafici as FatturaElettronica.Common.DatiAnagrafici).Anagrafica.Denominazione = datiCessionarioCommittente.CessionarioCommittenteRagioneSociale;
                (fattura.FatturaElettronicaHeader.CessionarioCommittente.DatiAnagrafici as FatturaElettronica.Common.DatiAnagrafici).Anagrafica.Nome = datiCessionarioCommittente.CessionarioCommittenteNome;
                (fattura.FatturaElettronicaHeader.CessionarioCommittente.DatiAnagrafici as FatturaElettronica.Common.DatiAnagrafici).Anagrafica.Cognome = datiCessionarioCommittente.CessionarioCommittenteCognome;

                (fattura.FatturaElettronicaHeader.CessionarioCommittente.Sede as Località).Nazione = datiCessionarioCommittente.CessionarioCommittenteSiglaNazione;
                (fattura.FatturaElettronicaHeader.CessionarioCommittente.Sede as Località).Indirizzo = datiCessionarioCommittente.CessionarioCommittenteIndirizzo;
                (fattura.FatturaElettronicaHeader.CessionarioCommittente.Sede as Località).Comune = datiCessionarioCommittente.CessionarioCommittenteComune;
                // Only the exact, case-sensitive IT keeps the stored CAP. Any other nation,
                // lower-case it or null gets 00000.
                if(datiCessionarioCommittente.CessionarioCommittenteSiglaNazione != null && datiCessionarioCommittente.CessionarioCommittenteSiglaNazione.Equals("IT"))
                    (fattura.FatturaElettronicaHeader.CessionarioCommittente.Sede as Località).CAP = datiCessionarioCommittente.CessionarioCommittenteCap;
                else
                    (fattura.FatturaElettronicaHeader.CessionarioCommittente.Sede as Località).CAP = "00000";
                (fattura.FatturaElettronicaHeader.CessionarioCommittente.Sede as Località).Provincia = datiCessionarioCommittente.CessionarioCommittenteSiglaProvincia;

                // Document-level data comes from the same buyer row, with dataOrdine as the
                // document date.
                fatturaElettronicaBody.DatiGenerali.DatiGeneraliDocumento.TipoDocumento = datiCessionarioCommittente.TipoDocumento;
                fatturaElettronicaBody.DatiGenerali.DatiGeneraliDocumento.Divisa = datiCessionarioCommittente.Valuta;
                fatturaElettronicaBody.DatiGenerali.DatiGeneraliDocumento.Data = datiCessionarioCommittente.dataOrdine;
                fatturaElettronicaBody.DatiGenerali.DatiGeneraliDocumento.Numero = datiCessionarioCommittente.NumeroDocumento;
                // BolloVirtuale is set to SI only when the flag is 1. Otherwise this code does not
                // touch it.
                if (datiCessionarioCommittente.FlgBolloVirtuale == 1)
                    fatturaElettronicaBody.DatiGenerali.DatiGeneraliDocumento.DatiBollo.BolloVirtuale = "SI";
                fatturaElettronicaBody.DatiGenerali.DatiGeneraliDocumento.ImportoTotaleDocumento = datiCessionarioCommittente.ImportoTotaleDocumento;

                // Lines are numbered from 1 in the order the procedure returns them, one
                // DettaglioLinee per row.
                List<FE_DatiDettagioLinea> lstDatiDettagioLinea = dal.GetDatiDettagioLineaById(idFattura);
                
                int numeroLinea = 1;
                foreach (FE_DatiDettagioLinea datiDettagioLinea in lstDatiDettagioLinea)
                {
                    DettaglioLinee dettaglioLinee = new DettaglioLinee();
                    dettaglioLinee.NumeroLinea = numeroLinea;
                    dettaglioLinee.TipoCessionePrestazione = datiDettagioLinea.CodTipoCessionePrestazione;
                    // A typographic right quote becomes a plain apostrophe. Descrizione must not
                    // be null, since Replace is called on it.
                    dettaglioLinee.Descrizione = datiDettagioLinea.Descrizione.Replace("’", "'");
                    dettaglioLinee.Natura = datiDettagioLinea.Natura;
                    dettaglioLinee.PrezzoUnitario = datiDettagioLinea.PrezzoUnitario;
                    
                    
                    dettaglioLinee.PrezzoTotale = datiDettagioLinea.PrezzoTotale;
                    // A zero quantity leaves Quantita, UnitaMisura, any discount and AliquotaIVA
                    // unset on the line, so it carries just the description, nature and prices.
                    if (datiDettagioLinea.Quantita != 0)
                    {
                        dettaglioLinee.Quantita = datiDettagioLinea.Quantita;
                        dettaglioLinee.UnitaMisura = datiDettagioLinea.UnitaMisura;
                        // One SC entry carries whichever of amount and percentage is non-zero. For
                        // example, sconto 10 with ImportoSconto 0 gives Percentuale 10 and no
                        // Importo.
                        if (datiDettagioLinea.sconto != 0 || datiDettagioLinea.ImportoSconto != 0)
                        {
                            ScontoMaggiorazione scontoMaggiorazione = new ScontoMaggiorazione() { Tipo = "SC" };
                            if (datiDettagioLinea.ImportoSconto != 0)
                                scontoMaggiorazione.Importo = datiDettagioLinea.ImportoSconto;
                            if (datiDettagioLinea.sconto != 0)
                                scontoMaggiorazione.Percentuale = datiDettagioLinea.sconto;
                            dettaglioLinee.ScontoMaggiorazione.Add(scontoMaggiorazione);
                        }
                        dettaglioLinee.AliquotaIVA = datiDettagioLinea.AliquotaIva;

                    }
                    fatturaElettronicaBody.DatiBeniServizi.DettaglioLinee.Add(dettaglioLinee);
                    numeroLinea++;
                }
                
                // Each summary row becomes one DatiRiepilogo, with its rate taken unchanged from
                // PIva.
                List<FE_SelDatiRiepilogo> lstDatiRiepilogo = dal.GetDatiRiepilogoById(idFattura);
                foreach (FE_SelDatiRiepilogo datiRiepilogo in lstDatiRiepilogo)
                {
                    DatiRiepilogo riepilogo = new DatiRiepilogo();
                    riepilogo.AliquotaIVA = datiRiepilogo.PIva;
                    // The taxable amount is rounded half away from zero to two decimals, and the
                    // difference goes to Arrotondamento. For example, 10.005 gives 10.01 and
                    // 0.005, and 10.004 gives 10.00 and -0.004.
                    decimal imponibileArrotondato = Math.Round(datiRiepilogo.SubImponibile, 2, MidpointRounding.AwayFromZero);
                    riepilogo.Arrotondamento = imponibileArrotondato - datiRiepilogo.SubImponibile;
                    riepilogo.ImponibileImporto = imponibileArrotondato;
                    // Tax is rounded the same way, but its difference is not recorded. For
                    // example, 2.205 becomes 2.21.
                    riepilogo.Imposta = Math.Round(datiRiepilogo.SubImposta, 2, MidpointRounding.AwayFromZero);
                    riepilogo.Natura = datiRiepilogo.Natura;
                    riepilogo.RiferimentoNormativo = datiRiepilogo.RiferimentoNormativo;
                    fatturaElettronicaBody.DatiBeniServizi.DatiRiepilogo.Add(riepilogo);
                }
                

                fattura.FatturaElettronicaBody.Add(fatturaElettronicaBody);
            }
            
            // The name is built from the seller country and VAT code, an underscore, the
            // progressive and .xml. For example, IT, 123 and a1b give IT123_a1b.xml.
            this.FileName = (fattura.FatturaElettronicaHeader.CedentePrestatore.DatiAnagrafici as FatturaElettronica.Common.DatiAnagrafici).IdFiscaleIVA.IdPaese
                + (fattura.FatturaElettronicaHeader.CedentePrestatore.DatiAnagrafici as FatturaElettronica.Common.DatiAnagrafici).IdFiscaleIVA.IdCodice
                + "_" + fattura.FatturaElettronicaHeader.DatiTrasmissione.ProgressivoInvio + ".xml";
            this.FullPathName = Path.Combine(this.PathSave, this.FileName);

            var settings = new XmlWriterSettings() { Indent = true };
            // XmlWriter.Create replaces any file already at FullPathName. The using block flushes
            // and closes the file before validation.
            using (XmlWriter stdWriter = XmlWriter.Create(this.FullPathName, settings))
            {
                fattura.WriteXml(stdWriter);
            }

            // Validation checks the same in-memory invoice that was just written, so its result
            // describes the file's content.
            return fattura.Validate();
        }
    }
}

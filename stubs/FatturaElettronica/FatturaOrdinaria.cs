// Stands in for the FatturaElettronica library's FatturaOrdinaria: the whole invoice, its
// creation for a kind of recipient and its FatturaPA 1.2 XML writer.
using System.Collections.Generic;
using System.Globalization;
using System.Xml;
using FatturaElettronica.Common;
using FatturaElettronica.Defaults;
using FatturaElettronica.Ordinaria.FatturaElettronicaHeader;

namespace FatturaElettronica.Ordinaria
{
    public class FatturaOrdinaria
    {
        const string Ns = "http://ivaservizi.agenziaentrate.gov.it/docs/xsd/fatture/v1.2";

        public FatturaElettronicaHeader.FatturaElettronicaHeader FatturaElettronicaHeader { get; set; } = new FatturaElettronicaHeader.FatturaElettronicaHeader();
        public List<FatturaElettronicaBody.FatturaElettronicaBody> FatturaElettronicaBody { get; } = new List<FatturaElettronicaBody.FatturaElettronicaBody>();

        public static FatturaOrdinaria CreateInstance(Instance instance)
        {
            var f = new FatturaOrdinaria();
            if (instance == Instance.Privati)
                f.FatturaElettronicaHeader.DatiTrasmissione.FormatoTrasmissione = "FPR12";
            return f;
        }

        /// <summary>
        /// Writes the p:FatturaElettronica element; versione is FormatoTrasmissione. Empty texts and
        /// unset optional values are left out.
        /// </summary>
        public void WriteXml(XmlWriter w)
        {
            // Writes only the blocks this stub models: the transmission data, the two parties, the
            // general document data, the lines and the summaries. The library's writer also writes
            // every other FatturaPA block it holds, so data it could carry, such as payment terms,
            // never reaches this XML.
            var dt = FatturaElettronicaHeader.DatiTrasmissione;
            w.WriteStartElement("p", "FatturaElettronica", Ns);
            w.WriteAttributeString("versione", dt.FormatoTrasmissione);
            w.WriteAttributeString("xmlns", "ds", null, "http://www.w3.org/2000/09/xmldsig#");
            w.WriteAttributeString("xmlns", "xsi", null, "http://www.w3.org/2001/XMLSchema-instance");

            w.WriteStartElement("FatturaElettronicaHeader");
            w.WriteStartElement("DatiTrasmissione");
            WriteIdFiscale(w, "IdTrasmittente", dt.IdTrasmittente);
            WriteText(w, "ProgressivoInvio", dt.ProgressivoInvio);
            WriteText(w, "FormatoTrasmissione", dt.FormatoTrasmissione);
            WriteText(w, "CodiceDestinatario", dt.CodiceDestinatario);
            WriteText(w, "PECDestinatario", dt.PECDestinatario);
            w.WriteEndElement();

            var cp = FatturaElettronicaHeader.CedentePrestatore;
            w.WriteStartElement("CedentePrestatore");
            WriteAnagrafici(w, cp.DatiAnagrafici);
            WriteLocalità(w, "Sede", cp.Sede);
            var rea = cp.IscrizioneREA;
            if (!string.IsNullOrEmpty(rea.NumeroREA))
            {
                w.WriteStartElement("IscrizioneREA");
                WriteText(w, "Ufficio", rea.Ufficio);
                WriteText(w, "NumeroREA", rea.NumeroREA);
                if (rea.CapitaleSociale.HasValue) WriteText(w, "CapitaleSociale", D2(rea.CapitaleSociale.Value));
                WriteText(w, "SocioUnico", rea.SocioUnico);
                WriteText(w, "StatoLiquidazione", rea.StatoLiquidazione);
                w.WriteEndElement();
            }
            w.WriteEndElement();

            var cc = FatturaElettronicaHeader.CessionarioCommittente;
            w.WriteStartElement("CessionarioCommittente");
            WriteAnagrafici(w, cc.DatiAnagrafici);
            WriteLocalità(w, "Sede", cc.Sede);
            w.WriteEndElement();
            w.WriteEndElement();

            foreach (var body in FatturaElettronicaBody)
            {
                w.WriteStartElement("FatturaElettronicaBody");
                var doc = body.DatiGenerali.DatiGeneraliDocumento;
                w.WriteStartElement("DatiGenerali");
                w.WriteStartElement("DatiGeneraliDocumento");
                WriteText(w, "TipoDocumento", doc.TipoDocumento);
                WriteText(w, "Divisa", doc.Divisa);
                WriteText(w, "Data", doc.Data.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture));
                WriteText(w, "Numero", doc.Numero);
                if (!string.IsNullOrEmpty(doc.DatiBollo.BolloVirtuale))
                {
                    w.WriteStartElement("DatiBollo");
                    WriteText(w, "BolloVirtuale", doc.DatiBollo.BolloVirtuale);
                    w.WriteEndElement();
                }
                if (doc.ImportoTotaleDocumento.HasValue) WriteText(w, "ImportoTotaleDocumento", D2(doc.ImportoTotaleDocumento.Value));
                w.WriteEndElement();
                w.WriteEndElement();

                w.WriteStartElement("DatiBeniServizi");
                foreach (var l in body.DatiBeniServizi.DettaglioLinee)
                {
                    w.WriteStartElement("DettaglioLinee");
                    WriteText(w, "NumeroLinea", l.NumeroLinea.ToString(CultureInfo.InvariantCulture));
                    WriteText(w, "TipoCessionePrestazione", l.TipoCessionePrestazione);
                    WriteText(w, "Descrizione", l.Descrizione);
                    if (l.Quantita.HasValue) WriteText(w, "Quantita", D8(l.Quantita.Value));
                    WriteText(w, "UnitaMisura", l.UnitaMisura);
                    WriteText(w, "PrezzoUnitario", D8(l.PrezzoUnitario));
                    foreach (var s in l.ScontoMaggiorazione)
                    {
                        w.WriteStartElement("ScontoMaggiorazione");
                        WriteText(w, "Tipo", s.Tipo);
                        if (s.Percentuale.HasValue) WriteText(w, "Percentuale", D2(s.Percentuale.Value));
                        if (s.Importo.HasValue) WriteText(w, "Importo", D8(s.Importo.Value));
                        w.WriteEndElement();
                    }
                    WriteText(w, "PrezzoTotale", D8(l.PrezzoTotale));
                    WriteText(w, "AliquotaIVA", D2(l.AliquotaIVA));
                    WriteText(w, "Natura", l.Natura);
                    w.WriteEndElement();
                }
                foreach (var r in body.DatiBeniServizi.DatiRiepilogo)
                {
                    w.WriteStartElement("DatiRiepilogo");
                    WriteText(w, "AliquotaIVA", D2(r.AliquotaIVA));
                    WriteText(w, "Natura", r.Natura);
                    if (r.Arrotondamento.HasValue) WriteText(w, "Arrotondamento", D8(r.Arrotondamento.Value));
                    WriteText(w, "ImponibileImporto", D2(r.ImponibileImporto));
                    WriteText(w, "Imposta", D2(r.Imposta));
                    WriteText(w, "RiferimentoNormativo", r.RiferimentoNormativo);
                    w.WriteEndElement();
                }
                w.WriteEndElement();
                w.WriteEndElement();
            }
            w.WriteEndElement();
        }

        static string D2(decimal v) => v.ToString("0.00", CultureInfo.InvariantCulture);

        static string D8(decimal v) => v.ToString("0.00######", CultureInfo.InvariantCulture);

        static void WriteText(XmlWriter w, string name, string value)
        {
            if (!string.IsNullOrEmpty(value)) w.WriteElementString(name, value);
        }

        static void WriteIdFiscale(XmlWriter w, string name, IdFiscaleIVA id)
        {
            if (string.IsNullOrEmpty(id.IdPaese) && string.IsNullOrEmpty(id.IdCodice)) return;
            w.WriteStartElement(name);
            WriteText(w, "IdPaese", id.IdPaese);
            WriteText(w, "IdCodice", id.IdCodice);
            w.WriteEndElement();
        }

        /// <summary>Anagrafica holds Denominazione or, when that is empty, Nome and Cognome.</summary>
        static void WriteAnagrafici(XmlWriter w, DatiAnagrafici da)
        {
            w.WriteStartElement("DatiAnagrafici");
            WriteIdFiscale(w, "IdFiscaleIVA", da.IdFiscaleIVA);
            WriteText(w, "CodiceFiscale", da.CodiceFiscale);
            w.WriteStartElement("Anagrafica");
            if (!string.IsNullOrEmpty(da.Anagrafica.Denominazione))
                WriteText(w, "Denominazione", da.Anagrafica.Denominazione);
            else
            {
                WriteText(w, "Nome", da.Anagrafica.Nome);
                WriteText(w, "Cognome", da.Anagrafica.Cognome);
            }
            w.WriteEndElement();
            WriteText(w, "RegimeFiscale", (da as DatiAnagraficiCedentePrestatore)?.RegimeFiscale);
            w.WriteEndElement();
        }

        static void WriteLocalità(XmlWriter w, string name, Località l)
        {
            w.WriteStartElement(name);
            WriteText(w, "Indirizzo", l.Indirizzo);
            WriteText(w, "CAP", l.CAP);
            WriteText(w, "Comune", l.Comune);
            WriteText(w, "Provincia", l.Provincia);
            WriteText(w, "Nazione", l.Nazione);
            w.WriteEndElement();
        }
    }
}

// Stands in for the FatturaElettronica library's body model (FatturaElettronicaBody of
// FatturaPA 1.2): general document data, lines and VAT summary.
using System;
using System.Collections.Generic;
using FatturaElettronica.Common;

namespace FatturaElettronica.Ordinaria.FatturaElettronicaBody
{
    /// <summary>
    /// Holds only the general document data and the goods and services block. The library's body
    /// also models other FatturaPA body blocks, such as payment data and attachments, which this
    /// stub cannot carry.
    /// </summary>
    public class FatturaElettronicaBody
    {
        public DatiGenerali DatiGenerali { get; set; } = new DatiGenerali();
        public DatiBeniServizi.DatiBeniServizi DatiBeniServizi { get; set; } = new DatiBeniServizi.DatiBeniServizi();
    }

    public class DatiGenerali
    {
        public DatiGeneraliDocumento DatiGeneraliDocumento { get; set; } = new DatiGeneraliDocumento();
    }

    public class DatiGeneraliDocumento
    {
        public string TipoDocumento { get; set; }
        public string Divisa { get; set; }
        public DateTime Data { get; set; }
        public string Numero { get; set; }
        /// <summary>Written only when BolloVirtuale is set.</summary>
        public DatiBollo DatiBollo { get; set; } = new DatiBollo();
        public decimal? ImportoTotaleDocumento { get; set; }
    }

    public class DatiBollo
    {
        public string BolloVirtuale { get; set; }
    }
}

namespace FatturaElettronica.Ordinaria.FatturaElettronicaBody.DatiBeniServizi
{
    public class DatiBeniServizi
    {
        public List<DettaglioLinee> DettaglioLinee { get; } = new List<DettaglioLinee>();
        public List<DatiRiepilogo> DatiRiepilogo { get; } = new List<DatiRiepilogo>();
    }

    public class DettaglioLinee
    {
        public int NumeroLinea { get; set; }
        public string TipoCessionePrestazione { get; set; }
        public string Descrizione { get; set; }
        public decimal? Quantita { get; set; }
        public string UnitaMisura { get; set; }
        public decimal PrezzoUnitario { get; set; }
        public List<ScontoMaggiorazione> ScontoMaggiorazione { get; } = new List<ScontoMaggiorazione>();
        public decimal PrezzoTotale { get; set; }
        /// <summary>Required by FatturaPA, so always written (0.00 together with Natura).</summary>
        public decimal AliquotaIVA { get; set; }
        public string Natura { get; set; }
    }

    public class DatiRiepilogo
    {
        public decimal AliquotaIVA { get; set; }
        public string Natura { get; set; }
        public decimal? Arrotondamento { get; set; }
        public decimal ImponibileImporto { get; set; }
        public decimal Imposta { get; set; }
        public string RiferimentoNormativo { get; set; }
    }
}

// Stands in for the FatturaElettronica library's header model (FatturaElettronicaHeader of
// FatturaPA 1.2): transmission data, seller and buyer.
using FatturaElettronica.Common;

namespace FatturaElettronica.Ordinaria.FatturaElettronicaHeader
{
    /// <summary>
    /// The library's FatturaElettronicaHeader also has RappresentanteFiscale,
    /// TerzoIntermediarioOSoggettoEmittente and SoggettoEmittente properties, which this stub
    /// lacks, so code that sets them won't compile against it.
    /// </summary>
    public class FatturaElettronicaHeader
    {
        public DatiTrasmissione DatiTrasmissione { get; set; } = new DatiTrasmissione();
        public CedentePrestatore CedentePrestatore { get; set; } = new CedentePrestatore();
        public CessionarioCommittente CessionarioCommittente { get; set; } = new CessionarioCommittente();
    }

    public class DatiTrasmissione
    {
        public IdFiscaleIVA IdTrasmittente { get; set; } = new IdFiscaleIVA();
        public string ProgressivoInvio { get; set; }
        /// <summary>FPR12 or FPA12; also written as the root's versione.</summary>
        public string FormatoTrasmissione { get; set; }
        public string CodiceDestinatario { get; set; }
        public string PECDestinatario { get; set; }
    }

    public class DatiAnagraficiCedentePrestatore : DatiAnagrafici
    {
        public string RegimeFiscale { get; set; }
    }

    public class IscrizioneREA
    {
        public string Ufficio { get; set; }
        public string NumeroREA { get; set; }
        public decimal? CapitaleSociale { get; set; }
        public string SocioUnico { get; set; }
        public string StatoLiquidazione { get; set; }
    }

    public class CedentePrestatore
    {
        public DatiAnagraficiCedentePrestatore DatiAnagrafici { get; set; } = new DatiAnagraficiCedentePrestatore();
        public Località Sede { get; set; } = new Località();
        public IscrizioneREA IscrizioneREA { get; set; } = new IscrizioneREA();
    }

    public class CessionarioCommittente
    {
        public DatiAnagrafici DatiAnagrafici { get; set; } = new DatiAnagrafici();
        public Località Sede { get; set; } = new Località();
    }
}

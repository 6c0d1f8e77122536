// Stands in for the FatturaElettronica library's shared types (FatturaElettronica.Common):
// fiscal id, personal data, address and discount blocks of FatturaPA 1.2.
namespace FatturaElettronica.Common
{
    public class IdFiscaleIVA
    {
        public string IdPaese { get; set; }
        public string IdCodice { get; set; }
    }

    public class Anagrafica
    {
        public string Denominazione { get; set; }
        public string Nome { get; set; }
        public string Cognome { get; set; }
    }

    public class DatiAnagrafici
    {
        public IdFiscaleIVA IdFiscaleIVA { get; set; } = new IdFiscaleIVA();
        public string CodiceFiscale { get; set; }
        public Anagrafica Anagrafica { get; set; } = new Anagrafica();
    }

    public class Località
    {
        public string Indirizzo { get; set; }
        public string CAP { get; set; }
        public string Comune { get; set; }
        public string Provincia { get; set; }
        public string Nazione { get; set; }
    }

    public class ScontoMaggiorazione
    {
        /// <summary>SC (sconto) or MG (maggiorazione).</summary>
        public string Tipo { get; set; }
        public decimal? Percentuale { get; set; }
        public decimal? Importo { get; set; }
    }
}

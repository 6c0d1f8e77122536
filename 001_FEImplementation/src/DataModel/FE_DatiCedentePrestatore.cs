/*
 * Holds seller and transmitter data for one invoice, filled from the first row of the
 * FE_DatiCedentePrestatore procedure by matching column names. GSFattura copies it into the
 * invoice header and uses IdPaese and IdIvaCedentePrestatore to build the file name.
 */
using System.ComponentModel.DataAnnotations;

namespace FEImplementation.DataModel
{
    public class FE_DatiCedentePrestatore
    {
        [Key]
        public int keyvalue { get; set; }
        /// <summary>
        /// A value containing .xml is treated as a file name, and GSFattura keeps only the
        /// lower-cased text after its first underscore.
        /// </summary>
        public string ProgressivoInvio { get; set; }
        public string IdPaese { get; set; }
        public string IdTrasmittente { get; set; }
        [StringLength(11)]
        public string IdIvaCedentePrestatore { get; set; }
        [StringLength(4000)]
        public string Denominazione { get; set; }
        [StringLength(4)]
        public string RegimeFiscale { get; set; }
        [StringLength(4000)]
        public string Indirizzo { get; set; }
        [StringLength(4000)]
        public string Cap { get; set; }
        [StringLength(4000)]
        public string Comune { get; set; }
        [StringLength(4000)]
        public string Provincia { get; set; }
        [StringLength(2)]
        public string Nazione { get; set; }
        [StringLength(2)]
        public string Ufficio { get; set; }
        [StringLength(8)]
        public string NumeroRea { get; set; }
        /// <summary>
        /// Only a value above zero is written to the REA block.
        /// </summary>
        public decimal CapitaleSociale { get; set; }
        [StringLength(2)]
        public string SocioUnico { get; set; }
        [StringLength(2)]
        public string StatoLiquidazione { get; set; }
    }
}

/*
 * Holds one invoice line from FE_DatiDettagioLinea. GSFattura numbers the lines from 1 in the
 * order returned, and when Quantita is zero it uses only the description, nature and prices.
 */
using System.ComponentModel.DataAnnotations;

namespace FEImplementation.DataModel
{
    public class FE_DatiDettagioLinea
    {
        [Key]
        public int IdProdOrdine { get; set; }
        public long idOrdine { get; set; }

        [StringLength(2)]
        public string CodTipoCessionePrestazione { get; set; }

        [StringLength(1000)]
        public string Descrizione { get; set; }
        public decimal Quantita { get; set; }

        [StringLength(2)]
        public string UnitaMisura { get; set; }

        public decimal PrezzoUnitario { get; set; }

        /// <summary>
        /// sconto becomes the discount percentage and ImportoSconto its amount, and either one
        /// being non-zero adds one discount entry.
        /// </summary>
        public decimal sconto { get; set; }

        public int ImportoSconto { get; set; }

        public decimal PrezzoTotale { get; set; }
        public decimal AliquotaIva { get; set; }
        public string Natura { get; set; }
        public string RiferimentoNormativo { get; set; }
    }
}

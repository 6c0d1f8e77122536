/*
 * Payment entity mapped to table Pagamento; its two nullable document ids allow either kind of
 * owner, while idTipoPagamento is required.
 */
using System;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;

namespace GestionaleSempliceDataModels
{
    /// <summary>
    /// A payment of a sales document (idOrdine) or of a purchase invoice (idFatturaAcquisto).
    /// </summary>
    [Table("Pagamento")]
    public class Pagamento
    {
        [Key]
        public int idPagamento { get; set; }

        public long? idOrdine { get; set; }

        public long? idFatturaAcquisto { get; set; }

        public int idTipoPagamento { get; set; }

        public decimal? importo { get; set; }

        public DateTime? data { get; set; }

        /// <summary>
        /// 1 when settled.
        /// </summary>
        public byte saldato { get; set; }

        [StringLength(512)]
        public string note { get; set; }

        /// <summary>
        /// Byte flag beside saldato; both are not nullable and read 0 on a new row until set.
        /// </summary>
        public byte FlgAcconto { get; set; }

        public virtual FatturaAcquisto FatturaAcquisto { get; set; }

        public virtual Ordine Ordine { get; set; }

        public virtual TipoPagamento TipoPagamento { get; set; }
    }
}

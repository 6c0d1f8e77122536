/*
 * Stock movement entity mapped to table MovimentoMagazzino: each row moves a quantity of a product
 * in or out and may link back to the sales or purchase document, and the document line, it came
 * from.
 */
using System;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;

namespace GestionaleSempliceDataModels
{
    [Table("MovimentoMagazzino")]
    public class MovimentoMagazzino
    {
        [Key]
        public int idMovimento { get; set; }

        /// <summary>
        /// Plain product id with no navigation, so the product row must be looked up on its own.
        /// </summary>
        public long idProdotto { get; set; }

        public int idTipoMovimento { get; set; }

        public DateTime? data { get; set; }

        public decimal? qta { get; set; }

        [StringLength(50)]
        public string lotto { get; set; }

        public DateTime? scadenza { get; set; }

        [StringLength(100)]
        public string causale { get; set; }

        /// <summary>
        /// true = carico, false = scarico, as TipoMovimento.segno.
        /// </summary>
        public bool segno { get; set; }

        public int? idCliente { get; set; }

        public int? idFornitore { get; set; }

        /// <summary>
        /// idFatturaAcquisto and idDocumentoVendita are long like the document keys, IdProdOrdine
        /// and IdFAProdotto int like the line keys; all are nullable, so a movement may have no
        /// source document.
        /// </summary>
        public long? idFatturaAcquisto { get; set; }

        public long? idDocumentoVendita { get; set; }

        public decimal? prezzoAcquisto { get; set; }

        public decimal? prezzoVendita { get; set; }

        public int? IdProdOrdine { get; set; }

        public int? IdFAProdotto { get; set; }

        public virtual Cliente Cliente { get; set; }

        public virtual FatturaAcquisto FatturaAcquisto { get; set; }

        public virtual Ordine Ordine { get; set; }

        public virtual ProdottoFatturaAcquisto ProdottoFatturaAcquisto { get; set; }

        public virtual ProdottoOrdine ProdottoOrdine { get; set; }

        public virtual TipoMovimento TipoMovimento { get; set; }
    }
}

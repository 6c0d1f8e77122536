/*
 * Catalogue product entity mapped to table Prodotto. Category, supplier and sales VAT rate have
 * both an id and a navigation, while idProduttore, IdIvaAcquisto and idMisura are plain ids whose
 * rows must be looked up on their own. Prices and amounts are nullable decimals.
 */
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;

namespace GestionaleSempliceDataModels
{
    [Table("Prodotto")]
    public class Prodotto
    {
        public Prodotto()
        {
            // Every collection starts as an empty HashSet, so attachments and links can be added
            // to a new product before saving.
            AllegatoProdotto = new HashSet<AllegatoProdotto>();
            Ass_ProdottoProdotti = new HashSet<Ass_ProdottoProdotti>();
            Ass_ProdottoProdotti1 = new HashSet<Ass_ProdottoProdotti>();
            Bas_GruppiFatturazioneProdotti = new HashSet<Bas_GruppiFatturazioneProdotti>();
        }

        /// <summary>
        /// long key, the same type as idProdotto in MovimentoMagazzino, ProdottoListino,
        /// ProdottoOrdine and ProdottoFatturaAcquisto.
        /// </summary>
        [Key]
        public long idProdotto { get; set; }

        [StringLength(250)]
        public string nome { get; set; }

        [StringLength(4000)]
        public string descrizione { get; set; }

        [StringLength(50)]
        public string riferimento { get; set; }

        [StringLength(50)]
        public string ean { get; set; }

        public int? idCategoria { get; set; }

        public int? idFornitore { get; set; }

        public int? idProduttore { get; set; }

        /// <summary>
        /// Bas_TipologiaProdotti.IdTipoProd.
        /// </summary>
        public byte tipologia { get; set; }

        /// <summary>
        /// int, not int?: every product needs a sales VAT id, and a product created in code has 0
        /// until it is set.
        /// </summary>
        public int idIva { get; set; }

        /// <summary>
        /// Purchase VAT rate; plain id, no navigation.
        /// </summary>
        public int? IdIvaAcquisto { get; set; }

        /// <summary>
        /// Misura.IdMisura; plain id, no navigation, so 0 means no unit.
        /// </summary>
        public short idMisura { get; set; }

        /// <summary>
        /// Nullable, so a missing price stays distinct from a price of zero.
        /// </summary>
        public decimal? prezzo { get; set; }

        public decimal? sconto { get; set; }

        public decimal? raee { get; set; }

        public decimal? CostoAcquisto { get; set; }

        public decimal? h { get; set; }

        public decimal? w { get; set; }

        public decimal? l { get; set; }

        public decimal? peso { get; set; }

        public int? ScortaMinima { get; set; }

        public bool attivo { get; set; }

        public virtual ICollection<AllegatoProdotto> AllegatoProdotto { get; set; }

        /// <summary>
        /// Two collections of the same link table, one for each end of a product-to-product link.
        /// </summary>
        public virtual ICollection<Ass_ProdottoProdotti> Ass_ProdottoProdotti { get; set; }

        public virtual ICollection<Ass_ProdottoProdotti> Ass_ProdottoProdotti1 { get; set; }

        public virtual ICollection<Bas_GruppiFatturazioneProdotti> Bas_GruppiFatturazioneProdotti { get; set; }

        public virtual Categoria Categoria { get; set; }

        public virtual Fornitore Fornitore { get; set; }

        public virtual Iva Iva { get; set; }
    }
}

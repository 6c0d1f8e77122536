/*
 * Purchase invoice line entity mapped to table ProdottoFatturaAcquisto, owned by one
 * FatturaAcquisto through idFatturaAcquisto and source of the stock movements in its
 * MovimentoMagazzino collection.
 */
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;

namespace GestionaleSempliceDataModels
{
    /// <summary>
    /// A line of a purchase invoice.
    /// </summary>
    [Table("ProdottoFatturaAcquisto")]
    public class ProdottoFatturaAcquisto
    {
        public ProdottoFatturaAcquisto()
        {
            MovimentoMagazzino = new HashSet<MovimentoMagazzino>();
        }

        [Key]
        public int IdFAProdotto { get; set; }

        public long idFatturaAcquisto { get; set; }

        /// <summary>
        /// Nullable, so a line may carry only its nome text with no catalogue product.
        /// </summary>
        public long? idProdotto { get; set; }

        [StringLength(4000)]
        public string nome { get; set; }

        public decimal? qta { get; set; }

        public decimal? prezzo { get; set; }

        /// <summary>
        /// Holds a rate value, not an Iva id; idTipoMovimento below is a plain id with no
        /// navigation.
        /// </summary>
        public decimal? iva { get; set; }

        public short? IdContoSpese { get; set; }

        public short IdTipologiaRow { get; set; }

        public int? idTipoMovimento { get; set; }

        public virtual Bas_ContoSpese Bas_ContoSpese { get; set; }

        public virtual FatturaAcquisto FatturaAcquisto { get; set; }

        public virtual ICollection<MovimentoMagazzino> MovimentoMagazzino { get; set; }
    }
}

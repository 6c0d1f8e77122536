/*
 * Entity mapped to the TipoMovimento table, with the stock movements that reference it.
 */
namespace GestionaleSempliceDataModels
{
    using System.Collections.Generic;
    using System.ComponentModel.DataAnnotations;
    using System.ComponentModel.DataAnnotations.Schema;

    [Table("TipoMovimento")]
    public class TipoMovimento
    {
        public TipoMovimento()
        {
            MovimentoMagazzino = new HashSet<MovimentoMagazzino>();
        }

        [Key]
        public int idTipoMovimento { get; set; }

        [StringLength(10)]
        public string codice { get; set; }

        [StringLength(100)]
        public string causale { get; set; }

        /// <summary>
        /// RepoTipoMovimentiMagazzino treats true as carico and false as scarico.
        /// </summary>
        public bool segno { get; set; }

        /// <summary>
        /// Nullable: only true marks the default, and null counts as not default.
        /// </summary>
        public bool? predefinito { get; set; }

        public virtual ICollection<MovimentoMagazzino> MovimentoMagazzino { get; set; }
    }
}

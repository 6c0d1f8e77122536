/*
 * Entity mapped to the TipoPagamento table, with the payments that reference it.
 */
namespace GestionaleSempliceDataModels
{
    using System.Collections.Generic;
    using System.ComponentModel.DataAnnotations;
    using System.ComponentModel.DataAnnotations.Schema;    

    [Table("TipoPagamento")]
    public class TipoPagamento
    {
        /// <summary>
        /// Starting with an empty set lets new instances add payments without a null check.
        /// </summary>
        public TipoPagamento()
        {
            Pagamento = new HashSet<Pagamento>();
        }

        [Key]
        public int idTipoPagamento { get; set; }

        [StringLength(50)]
        public string nome { get; set; }

        [StringLength(255)]
        public string descrizione { get; set; }

        /// <summary>
        /// Not nullable, unlike TipoMovimento.predefinito.
        /// </summary>
        public bool predefinito { get; set; }

        public virtual ICollection<Pagamento> Pagamento { get; set; }
    }
}

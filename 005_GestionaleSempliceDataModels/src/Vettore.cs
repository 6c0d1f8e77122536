/*
 * Entity mapped to the Vettore table, with the orders that reference it.
 */
namespace GestionaleSempliceDataModels
{
    using System.Collections.Generic;
    using System.ComponentModel.DataAnnotations;
    using System.ComponentModel.DataAnnotations.Schema;

    [Table("Vettore")]
    public class Vettore
    {
        public Vettore()
        {
            Ordine = new HashSet<Ordine>();
        }

        [Key]
        public int idVettore { get; set; }

        [StringLength(150)]
        public string nome { get; set; }

        /// <summary>
        /// RepoVettori returns the first flagged carrier in nome order as the default.
        /// </summary>
        public bool predefinito { get; set; }

        public virtual ICollection<Ordine> Ordine { get; set; }
    }
}

/*
 * Lookup entity with a byte key and a required description of up to 100 characters, holding the
 * Ordine rows that reference it.
 */
namespace GestionaleSempliceDataModels
{
    using System.Collections.Generic;
    using System.ComponentModel.DataAnnotations;
    
    public partial class Bas_StatoOrdine
    {
        public Bas_StatoOrdine()
        {
            this.Ordine = new HashSet<Ordine>();
        }
        [Key]
        public byte IdStatoOrdine { get; set; }
        [Required]
        [StringLength(100)]
        public string DesStatoOrdine { get; set; }
        public virtual ICollection<Ordine> Ordine { get; set; }
    }
}

/*
 * Lookup entity with a byte key, a decimal Tasso and a required description of up to 100
 * characters, holding the Ordine rows that reference it.
 */
namespace GestionaleSempliceDataModels
{
    using System.Collections.Generic;
    using System.ComponentModel.DataAnnotations;
    
    public partial class Bas_Ritenute
    {
        public Bas_Ritenute()
        {
            this.Ordine = new HashSet<Ordine>();
        }
        [Key]
        public byte IdRitenuta { get; set; }
        public decimal Tasso { get; set; }
        [Required]
        [StringLength(100)]
        public string Descrizione { get; set; }
        public virtual ICollection<Ordine> Ordine { get; set; }
    }
}

/*
 * Lookup entity keyed by a short, with a required description of up to 200 characters, a
 * Predefinito flag and the set of Ordine rows that reference it.
 */
namespace GestionaleSempliceDataModels
{
    using System.Collections.Generic;
    using System.ComponentModel.DataAnnotations;
    
    public partial class Bas_TipoDDT
    {
        public Bas_TipoDDT()
        {
            this.Ordine = new HashSet<Ordine>();
        }
        [Key]
        public short IdTipoddt { get; set; }
        [Required]
        [StringLength(200)]
        public string DesTipoDdt { get; set; }
        public bool Predefinito { get; set; }
        public virtual ICollection<Ordine> Ordine { get; set; }
    }
}

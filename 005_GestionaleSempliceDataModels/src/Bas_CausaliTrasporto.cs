/*
 * Lookup entity keyed by a short, with a required description of up to 200 characters, a
 * Predefinito flag and the set of Ordine rows using it.
 */
namespace GestionaleSempliceDataModels
{
    using System.Collections.Generic;
    using System.ComponentModel.DataAnnotations;
    
    public partial class Bas_CausaliTrasporto
    {
        public Bas_CausaliTrasporto()
        {
            this.Ordine = new HashSet<Ordine>();
        }
        [Key]
        public short IdCauTras { get; set; }
        [Required]
        [StringLength(200)]
        public string DesCauTras { get; set; }
        public bool Predefinito { get; set; }
        public virtual ICollection<Ordine> Ordine { get; set; }
    }
}

/*
 * Lookup entity with a short key, a required description of up to 200 characters and a Predefinito
 * flag, plus the Ordine rows that reference it.
 */
namespace GestionaleSempliceDataModels
{
    using System.Collections.Generic;
    using System.ComponentModel.DataAnnotations;
    
    public partial class Bas_AspettoBeni
    {
        public Bas_AspettoBeni()
        {
            this.Ordine = new HashSet<Ordine>();
        }
        [Key]
        public short IdApsBeni { get; set; }
        [Required]
        [StringLength(200)]
        public string DesAspBeni { get; set; }
        public bool Predefinito { get; set; }
        public virtual ICollection<Ordine> Ordine { get; set; }
    }
}

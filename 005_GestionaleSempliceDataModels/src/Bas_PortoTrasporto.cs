/*
 * Lookup entity keyed by a short, with a required description of up to 200 characters, a
 * Predefinito flag and the Ordine rows that reference it.
 */
namespace GestionaleSempliceDataModels
{
    using System.Collections.Generic;
    using System.ComponentModel.DataAnnotations;
    
    public partial class Bas_PortoTrasporto
    {
        public Bas_PortoTrasporto()
        {
            this.Ordine = new HashSet<Ordine>();
        }
        [Key]
        public short IdPorto { get; set; }
        [Required]
        [StringLength(200)]
        public string DesPorto { get; set; }
        public bool Predefinito { get; set; }
        public virtual ICollection<Ordine> Ordine { get; set; }
    }
}

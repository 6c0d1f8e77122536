/*
 * Lookup entity with a byte key and a required description of up to 100 characters, referenced by
 * Bas_LayoutStampa and Ordine rows. Both sets start empty on a new instance.
 */
namespace GestionaleSempliceDataModels
{
    using System.Collections.Generic;
    using System.ComponentModel.DataAnnotations;
    
    public partial class Bas_SottoTipoFattura
    {
        public Bas_SottoTipoFattura()
        {
            this.Bas_LayoutStampa = new HashSet<Bas_LayoutStampa>();
            this.Ordine = new HashSet<Ordine>();
        }
        [Key]
        public byte IdSTFattura { get; set; }
        [Required]
        [StringLength(100)]
        public string DesSTFattura { get; set; }
        public virtual ICollection<Bas_LayoutStampa> Bas_LayoutStampa { get; set; }
        public virtual ICollection<Ordine> Ordine { get; set; }
    }
}

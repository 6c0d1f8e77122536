/*
 * Lookup entity with a byte key and a required description of up to 150 characters, referenced by
 * the Dat_Azioni rows of that kind.
 */
namespace GestionaleSempliceDataModels
{
    using System.Collections.Generic;
    using System.ComponentModel.DataAnnotations;
    
    public partial class Bas_TipoAzioni
    {
        public Bas_TipoAzioni()
        {
            this.Dat_Azioni = new HashSet<Dat_Azioni>();
        }
        [Key]
        public byte IdTipoAzione { get; set; }
        [Required]
        [StringLength(150)]
        public string DesTipoAzione { get; set; }
        public virtual ICollection<Dat_Azioni> Dat_Azioni { get; set; }
    }
}

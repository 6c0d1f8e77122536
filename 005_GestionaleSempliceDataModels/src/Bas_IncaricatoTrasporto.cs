/*
 * Lookup entity with a short key, a required description of up to 200 characters and a Predefinito
 * flag, holding the Ordine rows that reference this entry.
 */
namespace GestionaleSempliceDataModels
{
    using System.Collections.Generic;
    using System.ComponentModel.DataAnnotations;
    
    public partial class Bas_IncaricatoTrasporto
    {
        public Bas_IncaricatoTrasporto()
        {
            this.Ordine = new HashSet<Ordine>();
        }
        [Key]
        public short IdIncTras { get; set; }
        [Required]
        [StringLength(200)]
        public string DesIncTras { get; set; }
        public bool Predefinito { get; set; }
        public virtual ICollection<Ordine> Ordine { get; set; }
    }
}

/*
 * Lookup entity with a byte key, a required description of up to 50 characters and three byte
 * flags. It has no navigation properties, so nothing in this class links it to other entities.
 */
namespace GestionaleSempliceDataModels
{
    using System.ComponentModel.DataAnnotations;
    
    public partial class Bas_TipologiaProdotti
    {
        [Key]
        public byte IdTipoProd { get; set; }
        [Required]
        [StringLength(50)]
        public string DesTipoProd { get; set; }
        public byte FlgVisibile { get; set; }
        public byte FlgMovMagazzino { get; set; }
        public byte FlgFCI { get; set; }
    }
}

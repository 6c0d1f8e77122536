/*
 * Lookup entity with a byte key and a required description of up to 100 characters.
 * Bas_LayoutStampa and Bas_NumerazioneDocumenti rows both carry a byte IdTipoDoc that refers to
 * it, and both sets start empty.
 */
namespace GestionaleSempliceDataModels
{
    using System.Collections.Generic;
    using System.ComponentModel.DataAnnotations;
    
    public partial class Bas_TipologiaDocumento
    {
        public Bas_TipologiaDocumento()
        {
            this.Bas_LayoutStampa = new HashSet<Bas_LayoutStampa>();
            this.Bas_NumerazioneDocumenti = new HashSet<Bas_NumerazioneDocumenti>();
        }
        [Key]
        public byte IdTipoDoc { get; set; }
        [Required]
        [StringLength(100)]
        public string DesTipoDoc { get; set; }
        public virtual ICollection<Bas_LayoutStampa> Bas_LayoutStampa { get; set; }
        public virtual ICollection<Bas_NumerazioneDocumenti> Bas_NumerazioneDocumenti { get; set; }
    }
}

/*
 * Lookup entity with a short key and a required description of up to 200 characters, referenced by
 * ProdottoFatturaAcquisto rows; the constructor starts that set empty so it is never null on a new
 * instance.
 */
namespace GestionaleSempliceDataModels
{
    using System.Collections.Generic;
    using System.ComponentModel.DataAnnotations;
    
    public partial class Bas_ContoSpese
    {
        public Bas_ContoSpese()
        {
            this.ProdottoFatturaAcquisto = new HashSet<ProdottoFatturaAcquisto>();
        }
        [Key]
        public short IdContoSpese { get; set; }
        [Required]
        [StringLength(200)]
        public string DesContoSpese { get; set; }
        public virtual ICollection<ProdottoFatturaAcquisto> ProdottoFatturaAcquisto { get; set; }
    }
}

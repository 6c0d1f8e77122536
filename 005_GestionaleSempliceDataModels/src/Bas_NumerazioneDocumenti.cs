/*
 * Entity for one document numbering series: a required name of up to 10 characters, the IdTipoDoc
 * it belongs to and a byte FlgAttivo. It also holds the FatturaAcquisto and Ordine rows that use
 * the series.
 */
namespace GestionaleSempliceDataModels
{
    using System.Collections.Generic;
    using System.ComponentModel.DataAnnotations;
    
    public partial class Bas_NumerazioneDocumenti
    {
        public Bas_NumerazioneDocumenti()
        {
            this.FatturaAcquisto = new HashSet<FatturaAcquisto>();
            this.Ordine = new HashSet<Ordine>();
        }
        [Key]
        public short IdNumDoc { get; set; }
        [Required]
        [StringLength(10)]
        public string NameNumDoc { get; set; }
        /// <summary>
        /// A byte, like the key of Bas_TipologiaDocumento reached through the navigation below, and
        /// not nullable, so every series has a type.
        /// </summary>
        public byte IdTipoDoc { get; set; }
        public byte FlgAttivo { get; set; }
        public virtual Bas_TipologiaDocumento Bas_TipologiaDocumento { get; set; }
        public virtual ICollection<FatturaAcquisto> FatturaAcquisto { get; set; }
        public virtual ICollection<Ordine> Ordine { get; set; }
    }
}

/*
 * Lookup entity with a required label of up to 30 characters, optional print text of up to 300
 * characters and a FlgDefault flag, referenced by Ordine rows.
 */
namespace GestionaleSempliceDataModels
{
    using System.Collections.Generic;
    using System.ComponentModel.DataAnnotations;
    using System.ComponentModel.DataAnnotations.Schema;
    
    public partial class Bas_Regimi
    {
        public Bas_Regimi()
        {
            this.Ordine = new HashSet<Ordine>();
        }
        /// <summary>
        /// Identity makes the database assign IdRegime on insert, so a value set before saving is
        /// not used, and the byte type caps keys at 255.
        /// </summary>
        [Key]
        [DatabaseGenerated(DatabaseGeneratedOption.Identity)]
        public byte IdRegime { get; set; }
        [Required]
        [StringLength(30)]
        public string EtichettaRegime { get; set; }
        [StringLength(300)]
        public string TestoStampa { get; set; }
        public bool FlgDefault { get; set; }
        public virtual ICollection<Ordine> Ordine { get; set; }
    }
}

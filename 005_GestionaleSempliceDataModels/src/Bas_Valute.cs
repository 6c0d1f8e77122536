/*
 * Currency entity with a required description of up to 100 characters, a required symbol of up to
 * 10, a decimal Tasso, two flags and the Ordine rows that use it.
 */
namespace GestionaleSempliceDataModels
{
    using System.Collections.Generic;
    using System.ComponentModel.DataAnnotations;
    using System.ComponentModel.DataAnnotations.Schema;
    
    public partial class Bas_Valute
    {
        public Bas_Valute()
        {
            this.Ordine = new HashSet<Ordine>();
        }
        /// <summary>
        /// The database assigns IdValuta on insert, and the byte type limits it to 255 values.
        /// </summary>
        [Key]
        [DatabaseGenerated(DatabaseGeneratedOption.Identity)]
        public byte IdValuta { get; set; }
        [Required]
        [StringLength(100)]
        public string Descrizione { get; set; }
        [Required]
        [StringLength(10)]
        public string Simbolo { get; set; }
        /// <summary>
        /// FlgRiferimento is a byte while FlgPredefinito below is a bool, so the two flags are
        /// tested differently.
        /// </summary>
        public byte FlgRiferimento { get; set; }
        public decimal Tasso { get; set; }
        public bool FlgPredefinito { get; set; }
        public virtual ICollection<Ordine> Ordine { get; set; }
    }
}

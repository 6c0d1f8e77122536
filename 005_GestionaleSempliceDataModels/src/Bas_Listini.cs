/*
 * Price list entity with a required description, a Percentuale value and a byte FlgAttivo,
 * referenced by both Cliente and Ordine rows.
 */
namespace GestionaleSempliceDataModels
{
    using System.Collections.Generic;
    using System.ComponentModel.DataAnnotations;
    
    public partial class Bas_Listini
    {
        public Bas_Listini()
        {
            this.Cliente = new HashSet<Cliente>();
            this.Ordine = new HashSet<Ordine>();
        }
        [Key]
        public short IdListino { get; set; }
        [Required]
        [StringLength(150)]
        public string DesListino { get; set; }
        public decimal Percentuale { get; set; }
        /// <summary>
        /// Held as a byte rather than a bool, so callers test its numeric value.
        /// </summary>
        public byte FlgAttivo { get; set; }
        public virtual ICollection<Cliente> Cliente { get; set; }
        public virtual ICollection<Ordine> Ordine { get; set; }
    }
}

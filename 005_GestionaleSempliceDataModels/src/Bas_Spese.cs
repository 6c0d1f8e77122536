/*
 * Entity for a charge: a required description of up to 50 characters, an Importo in an explicit
 * decimal column, an Iva reference and a byte FlgAttivo, used by Ordine rows.
 */
namespace GestionaleSempliceDataModels
{
    using System.Collections.Generic;
    using System.ComponentModel.DataAnnotations;
    using System.ComponentModel.DataAnnotations.Schema;
    
    public partial class Bas_Spese
    {
        public Bas_Spese()
        {
            this.Ordine = new HashSet<Ordine>();
        }
        [Key]
        public short IdSpese { get; set; }
        [Required]
        [StringLength(50)]
        public string DesSpese { get; set; }
        [Column(TypeName="decimal")]
        public decimal Importo { get; set; }
        /// <summary>
        /// Not nullable, so every charge must carry an IdIva value for its Iva navigation.
        /// </summary>
        public int IdIva { get; set; }
        public byte FlgAttivo { get; set; }
        public virtual Iva Iva { get; set; }
        public virtual ICollection<Ordine> Ordine { get; set; }
    }
}

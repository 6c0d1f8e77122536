/*
 * Province entity mapped to table Provincia, grouping Comune rows and optionally belonging to a
 * Regione; Nome is required.
 */
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;

namespace GestionaleSempliceDataModels
{
    [Table("Provincia")]
    public class Provincia
    {
        public Provincia()
        {
            Comune = new HashSet<Comune>();
        }

        [Key]
        public int IDProvincia { get; set; }

        [Required]
        [StringLength(100)]
        public string Nome { get; set; }

        [StringLength(10)]
        public string Sigla { get; set; }

        public int? IDRegione { get; set; }

        /// <summary>
        /// IDNazione is a plain short? with no navigation, and Attivo is nullable, so null differs
        /// from false.
        /// </summary>
        public short? IDNazione { get; set; }

        public bool? Attivo { get; set; }

        public virtual ICollection<Comune> Comune { get; set; }

        public virtual Regione Regione { get; set; }
    }
}

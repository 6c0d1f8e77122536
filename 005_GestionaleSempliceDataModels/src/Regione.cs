/*
 * Region entity mapped to table Regione, parent of Provincia rows; Nome is required and up to 250
 * characters.
 */
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;

namespace GestionaleSempliceDataModels
{
    [Table("Regione")]
    public class Regione
    {
        public Regione()
        {
            Provincia = new HashSet<Provincia>();
        }

        [Key]
        public int IDRegione { get; set; }

        /// <summary>
        /// A foreign nation's region is named Utility.RegioneEstera followed by the nation.
        /// </summary>
        [Required]
        [StringLength(250)]
        public string Nome { get; set; }

        [StringLength(10)]
        public string Sigla { get; set; }

        /// <summary>
        /// Ties the region to a nation only by id; there is no navigation, and it may be null.
        /// </summary>
        public short? IDNazione { get; set; }

        public bool? Attivo { get; set; }

        public virtual ICollection<Provincia> Provincia { get; set; }
    }
}

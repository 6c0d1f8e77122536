/*
 * Supplier address entity mapped to table IndirizzoFornitore; unlike IndirizzoCliente it has no
 * address type or name fields, only a place, notes and flags.
 */
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;

namespace GestionaleSempliceDataModels
{
    [Table("IndirizzoFornitore")]
    public class IndirizzoFornitore
    {
        public IndirizzoFornitore()
        {
            FatturaAcquisto = new HashSet<FatturaAcquisto>();
        }

        [Key]
        public int idIndirizzoFornitore { get; set; }

        public int idFornitore { get; set; }

        [StringLength(255)]
        public string indirizzo { get; set; }

        public int? idComune { get; set; }

        [StringLength(512)]
        public string note { get; set; }

        /// <summary>
        /// Marks a supplier's default address; nothing in this class stops two rows of one supplier
        /// from both having it set.
        /// </summary>
        public bool predefinito { get; set; }

        public bool attivo { get; set; }

        public virtual Comune Comune { get; set; }

        public virtual ICollection<FatturaAcquisto> FatturaAcquisto { get; set; }

        public virtual Fornitore Fornitore { get; set; }
    }
}

/*
 * Town entity mapped to the Comune table with a required name of up to 100 characters, a postal
 * code, an optional province and country and a four-character code. It is referenced by Cliente,
 * IndirizzoCliente and IndirizzoFornitore rows, whose sets start empty.
 */
namespace GestionaleSempliceDataModels
{
    using System;
    using System.Collections.Generic;
    using System.ComponentModel.DataAnnotations;
    using System.ComponentModel.DataAnnotations.Schema;

    [Table("Comune")]
    public class Comune
    {
       public Comune()
        {
            this.Cliente = new HashSet<Cliente>();
            this.IndirizzoCliente = new HashSet<IndirizzoCliente>();
            this.IndirizzoFornitore = new HashSet<IndirizzoFornitore>();
        }

        [Key]
        public int IDComune { get; set; }

        [Required]
        [StringLength(100)]
        public string Nome { get; set; }

        [StringLength(50)]
        public string CAP { get; set; }
        
        /// <summary>
        /// Nullable, so a town can be saved without a Provincia.
        /// </summary>
        public Nullable<int> IDProvincia { get; set; }
        
        public Nullable<bool> Attivo { get; set; }
        
        /// <summary>
        /// A plain nullable short; this class has no navigation property for it.
        /// </summary>
        public Nullable<short> idNazione { get; set; }

        /// <summary>
        /// Validation rejects values longer than four characters.
        /// </summary>
        [StringLength(4)]
        public string CodCatastale { get; set; }

        public virtual ICollection<Cliente> Cliente { get; set; }
        public virtual Provincia Provincia { get; set; }
        public virtual ICollection<IndirizzoCliente> IndirizzoCliente { get; set; }
        public virtual ICollection<IndirizzoFornitore> IndirizzoFornitore { get; set; }
    }
}

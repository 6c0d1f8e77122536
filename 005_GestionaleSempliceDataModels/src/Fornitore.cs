/*
 * Entity Framework entity for the Fornitore table, with identity, tax and contact fields capped by
 * StringLength, an active flag, and links to a Bas_Nazioni row plus collections of Dat_Azioni,
 * FatturaAcquisto, IndirizzoFornitore and Prodotto. The constructor starts each collection as an
 * empty HashSet, so children can be added to a new instance at once.
 */
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;
using System.Data.Entity.Spatial;

namespace GestionaleSempliceDataModels
{
    [Table("Fornitore")]
    public class Fornitore
    {
        public Fornitore()
        {
            Dat_Azioni = new HashSet<Dat_Azioni>();
            FatturaAcquisto = new HashSet<FatturaAcquisto>();
            IndirizzoFornitore = new HashSet<IndirizzoFornitore>();
            Prodotto = new HashSet<Prodotto>();
        }

        /// <summary>
        /// [Key] is required because idFornitore follows neither the Id nor the FornitoreId naming
        /// that Entity Framework detects on its own.
        /// </summary>
        [Key]
        public int idFornitore { get; set; }

        [StringLength(120)]
        public string ragioneSociale { get; set; }

        [StringLength(40)]
        public string nome { get; set; }

        [StringLength(40)]
        public string cognome { get; set; }

        [StringLength(16)]
        public string cf { get; set; }

        [StringLength(15)]
        public string piva { get; set; }

        [StringLength(31)]
        public string tel { get; set; }

        [StringLength(31)]
        public string fax { get; set; }

        [StringLength(31)]
        public string cell { get; set; }

        [StringLength(128)]
        public string email { get; set; }

        [StringLength(128)]
        public string pec { get; set; }

        [StringLength(256)]
        public string website { get; set; }

        public int? idPagamento { get; set; }

        [StringLength(512)]
        public string note { get; set; }

        /// <summary>
        /// A bool defaults to false, so a new Fornitore is inactive until attivo is set to true.
        /// </summary>
        public bool attivo { get; set; }

        public short? IdNazione { get; set; }

        public virtual Bas_Nazioni Bas_Nazioni { get; set; }

        public virtual ICollection<Dat_Azioni> Dat_Azioni { get; set; }

        public virtual ICollection<FatturaAcquisto> FatturaAcquisto { get; set; }

        public virtual ICollection<IndirizzoFornitore> IndirizzoFornitore { get; set; }

        public virtual ICollection<Prodotto> Prodotto { get; set; }
    }
}

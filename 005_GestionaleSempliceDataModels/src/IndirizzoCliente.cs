/*
 * Customer address entity mapped to table IndirizzoCliente, each row belonging to one Cliente
 * through idCliente. Besides the place (indirizzo, idComune, IdNazione) it carries its own name,
 * company, tax codes and phones, so one customer can have addresses under different names and tax
 * codes.
 */
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;

namespace GestionaleSempliceDataModels
{
    /// <summary>
    /// A billing or shipping address of a customer (IdTipoIndirizzo, see
    /// PrivateModels.Enum.TipoIndirizzo), with its own name and tax codes.
    /// </summary>
    [Table("IndirizzoCliente")]
    public class IndirizzoCliente
    {
        public IndirizzoCliente()
        {
            // Two collections because an Ordine holds two address ids, idIndirizzoFatturazione and
            // idIndirizzoSpedizione, with the navigations IndirizzoCliente and IndirizzoCliente1;
            // these sets are their other ends, and the names alone do not tell which pairs with
            // which.
            Ordine = new HashSet<Ordine>();
            Ordine1 = new HashSet<Ordine>();
        }

        [Key]
        public int idIndirizzoCliente { get; set; }

        public int idCliente { get; set; }

        [StringLength(255)]
        public string indirizzo { get; set; }

        public int? idComune { get; set; }

        /// <summary>
        /// short? like IDNazione in Provincia and Regione, with no navigation here.
        /// </summary>
        public short? IdNazione { get; set; }

        /// <summary>
        /// Not nullable, so an address created in code has type 0 until it is set.
        /// </summary>
        public byte IdTipoIndirizzo { get; set; }

        [StringLength(200)]
        public string Nome { get; set; }

        [StringLength(200)]
        public string Cognome { get; set; }

        [StringLength(200)]
        public string Company { get; set; }

        [StringLength(30)]
        public string PIva { get; set; }

        [StringLength(30)]
        public string CodFis { get; set; }

        [StringLength(31)]
        public string Tel { get; set; }

        [StringLength(31)]
        public string Cel { get; set; }

        [StringLength(512)]
        public string note { get; set; }

        public bool attivo { get; set; }

        public virtual Cliente Cliente { get; set; }

        public virtual Comune Comune { get; set; }

        public virtual ICollection<Ordine> Ordine { get; set; }

        public virtual ICollection<Ordine> Ordine1 { get; set; }
    }
}

/*
 * VAT rate entity mapped to table Iva, referenced by products, by Bas_Spese rows and twice by
 * sales documents through the Ordine and Ordine1 collections.
 */
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;

namespace GestionaleSempliceDataModels
{
    [Table("Iva")]
    public class Iva
    {
        public Iva()
        {
            Bas_Spese = new HashSet<Bas_Spese>();
            Ordine = new HashSet<Ordine>();
            Ordine1 = new HashSet<Ordine>();
            Prodotto = new HashSet<Prodotto>();
        }

        [Key]
        public int idIva { get; set; }

        [StringLength(50)]
        public string nome { get; set; }

        [StringLength(255)]
        public string descrizione { get; set; }

        /// <summary>
        /// tasso is required (decimal, not nullable), while detraibile may be null; a new Iva has
        /// tasso 0 until it is set.
        /// </summary>
        public decimal tasso { get; set; }

        public decimal? detraibile { get; set; }

        /// <summary>
        /// Flags the default rate; the class itself does not stop more than one row from having it.
        /// </summary>
        public bool predefinito { get; set; }

        /// <summary>
        /// Natura code of the e-invoice for zero-rate VAT (N1..N7).
        /// </summary>
        [StringLength(10)]
        public string Natura { get; set; }

        [StringLength(255)]
        public string RiferimentoNormativo { get; set; }

        public virtual ICollection<Bas_Spese> Bas_Spese { get; set; }

        public virtual ICollection<Ordine> Ordine { get; set; }

        public virtual ICollection<Ordine> Ordine1 { get; set; }

        public virtual ICollection<Prodotto> Prodotto { get; set; }
    }
}

/*
 * Self-referencing category entity mapped to the Categoria table, holding the Prodotto rows in the
 * category. Categoria1 is a set of other Categoria rows and Categoria2 a single one, both starting
 * from the same class.
 */
namespace GestionaleSempliceDataModels
{
    using System;
    using System.Collections.Generic;
    using System.ComponentModel.DataAnnotations;
    using System.ComponentModel.DataAnnotations.Schema;


    [Table("Categoria")]
    public class Categoria
    {
        public Categoria()
        {
            this.Prodotto = new HashSet<Prodotto>();
            // Initialising both sets means a new category can take products and related categories
            // without null checks.
            this.Categoria1 = new HashSet<Categoria>();
        }

        [Key]
        public int idCategoria { get; set; }

        [StringLength(45)]
        public string nome { get; set; }
        
        [StringLength(127)]
        public string descrizione { get; set; }
        
        /// <summary>
        /// A nullable int, the same type as the key, so a category can be saved with no genitore.
        /// </summary>
        public Nullable<int> genitore { get; set; }

        public virtual ICollection<Prodotto> Prodotto { get; set; }
        public virtual ICollection<Categoria> Categoria1 { get; set; }
        public virtual Categoria Categoria2 { get; set; }
    }
}

/*
 * A product maker with id and name; Prodotto refers to it only through the plain idProduttore.
 */
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;

namespace GestionaleSempliceDataModels
{
    [Table("Produttore")]
    public class Produttore
    {
        [Key]
        public int idProduttore { get; set; }

        [StringLength(100)]
        public string nome { get; set; }
    }
}

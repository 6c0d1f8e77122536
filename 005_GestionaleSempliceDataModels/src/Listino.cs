/*
 * A named price list with an optional discount; ProdottoListino rows point to it through
 * idListino.
 */
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;

namespace GestionaleSempliceDataModels
{
    [Table("Listino")]
    public class Listino
    {
        [Key]
        public int idListino { get; set; }

        [StringLength(50)]
        public string nome { get; set; }

        public decimal? sconto { get; set; }
    }
}

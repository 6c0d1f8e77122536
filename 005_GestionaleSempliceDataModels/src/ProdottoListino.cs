using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;

namespace GestionaleSempliceDataModels
{
    /// <summary>
    /// Price of a product in a Listino.
    /// </summary>
    [Table("ProdottoListino")]
    public class ProdottoListino
    {
        [Key]
        public int idProdottoListino { get; set; }

        public long idProdotto { get; set; }

        public int idListino { get; set; }

        public decimal? prezzo { get; set; }
    }
}

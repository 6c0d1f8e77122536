using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;

namespace GestionaleSempliceDataModels
{
    /// <summary>
    /// Unit of measure; the key has the type of Prodotto.idMisura, which it is joined on.
    /// </summary>
    [Table("Misura")]
    public class Misura
    {
        [Key]
        public short IdMisura { get; set; }

        [StringLength(10)]
        public string sigla { get; set; }
    }
}

using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;

namespace GestionaleSempliceDataModels
{
    /// <summary>
    /// Program settings as key/value pairs (see Setting in 004).
    /// </summary>
    [Table("Impostazioni")]
    public class Impostazioni
    {
        [Key]
        [StringLength(50)]
        public string chiave { get; set; }

        public string valore { get; set; }
    }
}

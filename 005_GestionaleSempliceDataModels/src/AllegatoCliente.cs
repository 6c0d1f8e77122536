/*
 * Entity mapped to the AllegatoCliente table that records a file attached to one customer: an
 * optional name and description, a required path of up to 255 characters, and the idCliente of its
 * Cliente.
 */
namespace GestionaleSempliceDataModels
{
    using System.ComponentModel.DataAnnotations;
    using System.ComponentModel.DataAnnotations.Schema;

    [Table("AllegatoCliente")]
    public class AllegatoCliente
    {
        [Key]
        public long idAllegato { get; set; }

        [StringLength(50)]
        public string nome { get; set; }
        
        [StringLength(255)]
        public string descrizione { get; set; }
        
        [Required]
        [StringLength(255)]
        public string path { get; set; }
        
        //  FK
        public int idCliente { get; set; }

        public virtual Cliente Cliente { get; set; }
    }
}

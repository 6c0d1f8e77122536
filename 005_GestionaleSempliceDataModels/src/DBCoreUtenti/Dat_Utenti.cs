/*
 * Entity for a user row, with Utente and Password both required and capped at 50 characters, plus
 * a byte FlgAttivo column.
 */
namespace GestionaleSempliceDataModels.DBCoreUtenti
{
    using System.ComponentModel.DataAnnotations;

    public class Dat_Utenti
    {
        [Key]
        public short IdUtente { get; set; }

        [Required]
        [StringLength(50)]
        public string Utente { get; set; }

        [Required]
        [StringLength(50)]
        public string Password { get; set; }

        public byte FlgAttivo { get; set; }
    }
}

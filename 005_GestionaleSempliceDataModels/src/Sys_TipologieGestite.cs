using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;

namespace GestionaleSempliceDataModels
{
    //Sys_TipologieGestite
    /// <summary>
    /// Tabella con le tipologie gestite nel sistema
    /// </summary>
    public class Sys_TipologieGestite
    {
        /// <summary>
        /// Chiave primaria del record
        /// </summary>
        [Key]
        [StringLength(50)]
        public string Tipologia { get; set; }

        /// <summary>
        /// Descrizione
        /// </summary>
        [Required()]
        [StringLength(250)]
        public string DesTipologia { get; set; }
    }
}

using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;

namespace GestionaleSempliceDataModels
{
    //Sys_SettingsTipoligie
    /// <summary>
    ///  Tabella dei settaggi che mi controllano i campi dentro ogni tipologia
    /// </summary>
    public class Sys_SettingsTipoligie
    {
        /// <summary>
        /// Chiave primaria settaggio Primary Key
        /// </summary>
        [Key]
        public int Id_Setting { get; set; }
        /// <summary>
        /// Tipologia a cui fanno riferimento quello che faccio riferimento per i settaggi (Key,Value)
        /// </summary>
        [Required()]
        [StringLength(50)]
        public string Tipologia { get; set; }

        /// <summary>
        /// Codice del settaggio
        /// </summary>
        [StringLength(50)]
        public string CodSetting { get; set; }

        /// <summary>
        /// Valore del settaggio di tipo stringa
        /// </summary>
        [StringLength(250)]
        public string ValueSetting { get; set; }

    }
}

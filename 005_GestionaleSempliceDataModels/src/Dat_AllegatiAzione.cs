/*
 * File attached to a Dat_Azioni action: a required path of up to 500 characters and an optional
 * upload date, tied to its action by a non-nullable IdAzione.
 */
namespace GestionaleSempliceDataModels
{
    using System;
    using System.ComponentModel.DataAnnotations;
    
    public partial class Dat_AllegatiAzione
    {
        [Key]
        public int IdAllegato { get; set; }
        public int IdAzione { get; set; }
        [Required]
        [StringLength(500)]
        public string Percorso { get; set; }
        public Nullable<System.DateTime> DataCaricamento { get; set; }
        public virtual Dat_Azioni Dat_Azioni { get; set; }
    }
}

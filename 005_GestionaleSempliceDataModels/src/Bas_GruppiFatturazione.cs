/*
 * Header entity that groups Bas_GruppiFatturazioneProdotti detail rows under a short key and a
 * required description of up to 100 characters. The detail set starts empty, so lines can be added
 * to a new group directly.
 */
namespace GestionaleSempliceDataModels
{
    using System.Collections.Generic;
    using System.ComponentModel.DataAnnotations;
    
    public partial class Bas_GruppiFatturazione
    {
        public Bas_GruppiFatturazione()
        {
            this.Bas_GruppiFatturazioneProdotti = new HashSet<Bas_GruppiFatturazioneProdotti>();
        }
        [Key]
        public short IdGruppoFat { get; set; }
        [Required]
        [StringLength(100)]
        public string DesGruppoFat { get; set; }
        public virtual ICollection<Bas_GruppiFatturazioneProdotti> Bas_GruppiFatturazioneProdotti { get; set; }
    }
}

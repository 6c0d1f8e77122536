/*
 * Country lookup with a short key, an optional SiglaNazione and an optional description of up to
 * 200 characters, referenced by Cliente and Fornitore rows.
 */
namespace GestionaleSempliceDataModels
{
    using System.Collections.Generic;
    using System.ComponentModel.DataAnnotations;
    
    public partial class Bas_Nazioni
    {
        public Bas_Nazioni()
        {
            this.Cliente = new HashSet<Cliente>();
            this.Fornitore = new HashSet<Fornitore>();
        }
        [Key]
        public short IdNazione { get; set; }
        /// <summary>
        /// StringLength(2) makes validation reject any longer value, so codes hold at most two
        /// characters.
        /// </summary>
        [StringLength(2)]
        public string SiglaNazione { get; set; }
        [StringLength(200)]
        public string DesNazione { get; set; }
        public virtual ICollection<Cliente> Cliente { get; set; }
        public virtual ICollection<Fornitore> Fornitore { get; set; }
    }
}

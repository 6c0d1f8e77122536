/*
 * Entity for a print layout: a required name of up to 50 characters, notes, a default flag, a
 * required byte IdTipoDoc and an optional IdTipoFattura. It has navigations to
 * Bas_TipologiaDocumento and Bas_SottoTipoFattura and a set of Dat_LayoutStampa rows.
 */
namespace GestionaleSempliceDataModels
{
    using System;
    using System.Collections.Generic;
    using System.ComponentModel.DataAnnotations;
    
    public partial class Bas_LayoutStampa
    {
        public Bas_LayoutStampa()
        {
            this.Dat_LayoutStampa = new HashSet<Dat_LayoutStampa>();
        }
        [Key]
        public short IdLayout { get; set; }
        [Required]
        [StringLength(50)]
        public string Nome { get; set; }
        [StringLength(250)]
        public string Note { get; set; }
        public bool flgPredefinito { get; set; }
        public byte IdTipoDoc { get; set; }
        /// <summary>
        /// Nullable, so a layout can be saved without a Bas_SottoTipoFattura; its byte type matches
        /// that entity's key.
        /// </summary>
        public Nullable<byte> IdTipoFattura { get; set; }
        public virtual Bas_SottoTipoFattura Bas_SottoTipoFattura { get; set; }
        public virtual Bas_TipologiaDocumento Bas_TipologiaDocumento { get; set; }
        public virtual ICollection<Dat_LayoutStampa> Dat_LayoutStampa { get; set; }
    }
}

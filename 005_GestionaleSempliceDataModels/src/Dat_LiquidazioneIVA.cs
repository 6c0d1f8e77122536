/*
 * Entity Framework entity holding one Importo amount for a code and year, tied to a
 * Bas_PartizioneLiquidazioneIVA row through a virtual navigation property.
 */
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;
using System.Data.Entity.Spatial;

namespace GestionaleSempliceDataModels
{
    public class Dat_LiquidazioneIVA
    {
        [Key]
        public int IdLiqIVA
        {
            get; set;
        }

        public short IdPartLiqIva
        {
            get; set;
        }

        public short AnnoPartLiqIva
        {
            get; set;
        }

        /// <summary>
        /// Required rejects a null or empty code on save, and the value is capped at 50 characters.
        /// </summary>
        [Required]
        [StringLength(50)]
        public string CodicePartLiqIva
        {
            get; set;
        }

        [Column(TypeName = "decimal")]
        public decimal Importo
        {
            get; set;
        }

        public virtual Bas_PartizioneLiquidazioneIVA Bas_PartizioneLiquidazioneIVA
        {
            get; set;
        }

    }


}

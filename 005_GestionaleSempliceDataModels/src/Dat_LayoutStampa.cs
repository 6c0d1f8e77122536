/*
 * Entity Framework entity for one printable element of a layout, holding its position, size, label
 * and element font settings, borders and table-grid options as text or small nullable numbers. It
 * links to a parent Bas_LayoutStampa row through a virtual navigation property, and the data
 * annotations set column sizes and drive validation when the context saves changes.
 */
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;
using System.Data.Entity.Spatial;

namespace GestionaleSempliceDataModels
{
    public class Dat_LayoutStampa
    {
        /// <summary>
        /// [Key] is needed because IdLayoutStampa matches neither Id nor the class name plus Id,
        /// which are the names Entity Framework picks as a key by convention.
        /// </summary>
        [Key]
        public int IdLayoutStampa
        {
            get; set;
        }

        public short IdLayout
        {
            get; set;
        }

        public byte IdModulo
        {
            get; set;
        }

        [StringLength(50)]
        public string Etichetta
        {
            get; set;
        }

        /// <summary>
        /// Geometry is stored as strings of at most 10 characters, so any arithmetic needs parsing
        /// first; Required rejects null or empty values for PosX, PosY and Width, while Height may
        /// stay null.
        /// </summary>
        [Required]
        [StringLength(10)]
        public string PosX
        {
            get; set;
        }

        [Required]
        [StringLength(10)]
        public string PosY
        {
            get; set;
        }

        [Required]
        [StringLength(10)]
        public string Width
        {
            get; set;
        }

        [StringLength(10)]
        public string Height
        {
            get; set;
        }

        [StringLength(50)]
        public string LabelFontName
        {
            get; set;
        }

        [StringLength(10)]
        public string LabelFontSize
        {
            get; set;
        }

        [StringLength(50)]
        public string LabelFontStyle
        {
            get; set;
        }

        [StringLength(50)]
        public string TextAlign
        {
            get; set;
        }

        [StringLength(50)]
        public string ElementFontName
        {
            get; set;
        }

        [StringLength(10)]
        public string ElementFontSize
        {
            get; set;
        }

        [StringLength(50)]
        public string ElementFontStyle
        {
            get; set;
        }

        [StringLength(50)]
        public string ElementTextAlign
        {
            get; set;
        }

        [StringLength(50)]
        public string Borders
        {
            get; set;
        }

        public byte? GrigliaTabella
        {
            get; set;
        }

        public byte? ColumnItem
        {
            get; set;
        }

        [StringLength(50)]
        public string ColonnaDBProdotti
        {
            get; set;
        }

        [StringLength(50)]
        public string TipoEtichetta
        {
            get; set;
        }

        public virtual Bas_LayoutStampa Bas_LayoutStampa
        {
            get; set;
        }

    }


}

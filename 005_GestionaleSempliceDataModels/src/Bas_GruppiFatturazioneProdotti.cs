/*
 * Detail row of a Bas_GruppiFatturazione group that ties one Prodotto to a qta, prezzo, iva and
 * optional sconto, each stored in a column typed explicitly as decimal.
 */
namespace GestionaleSempliceDataModels
{
    using System;
    using System.ComponentModel.DataAnnotations;
    using System.ComponentModel.DataAnnotations.Schema;
    
    public partial class Bas_GruppiFatturazioneProdotti
    {
        [Key]
        public int IdGruppoFatDet { get; set; }
        /// <summary>
        /// A short, like the key of Bas_GruppiFatturazione, so every detail row must name a group.
        /// </summary>
        public short IdGruppoFat { get; set; }
        public long idProdotto { get; set; }
        [Column(TypeName="decimal")]
        public decimal qta { get; set; }
        [Column(TypeName="decimal")]
        public decimal prezzo { get; set; }
        [Column(TypeName="decimal")]
        public decimal iva { get; set; }
        /// <summary>
        /// Nullable, unlike the other three amounts, so a row can be saved with no sconto at all.
        /// </summary>
        [Column(TypeName="decimal")]
        public Nullable<decimal> sconto { get; set; }
        public virtual Bas_GruppiFatturazione Bas_GruppiFatturazione { get; set; }
        public virtual Prodotto Prodotto { get; set; }
    }
}

/*
 * Join row that links two Prodotto records by Id_ProdottoPadre and Id_Prodotto, so one product can
 * be tied to many others.
 */
namespace GestionaleSempliceDataModels
{
    using System.ComponentModel.DataAnnotations;
    
    public partial class Ass_ProdottoProdotti
    {
        [Key]
        public long Id_AssProdotti { get; set; }
        public long Id_ProdottoPadre { get; set; }
        public long Id_Prodotto { get; set; }
        public virtual Prodotto Prodotto { get; set; }
        public virtual Prodotto Prodotto1 { get; set; }
    }
}

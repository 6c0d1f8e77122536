/*
 * Holds one VAT summary row. GSFattura rounds SubImponibile and SubImposta to two decimals before
 * writing them.
 */
using System.ComponentModel.DataAnnotations;

namespace FEImplementation.DataModel
{
    public class FE_SelDatiRiepilogo
    {
        public decimal PIva { get; set; }
        public decimal SubImponibile { get; set; }
        public decimal SubImposta { get; set; }
        public string Natura { get; set; }
        public string RiferimentoNormativo { get; set; }
        public string Tipologia { get; set; }
    }
}

/*
 * Product list row in which prezzo and sconto may be null while tassoIva is always set;
 * Siglamisura carries text where DettagliFattura carries a numeric idMisura.
 */
namespace GestionaleSempliceDataModels.PrivateModels
{
    public class ProdottiLista
    {
        public long idProdotto { get; set; }
        public string nome { get; set; }
        public decimal? prezzo { get; set; }
        public decimal tassoIva { get; set; }
        public decimal? sconto { get; set; }
        public byte FlgMovMagazzino { get; set; }
        public string Siglamisura { get; set; }
        public string Riferimento { get; set; }
        public short IdTipoProd { get; set; }
    }
}

/*
 * Three long ids: an association id and the two product ids it links.
 */
namespace JalleNor.Prodotti
{
    public class DTOAssProdottoProdotti
    {
        #region Variabili

        public long Id_AssProdotti { get; set; }
        public long Id_ProdottoPadre { get; set; }
        public long Id_Prodotto { get; set; }

        #endregion
    }
}

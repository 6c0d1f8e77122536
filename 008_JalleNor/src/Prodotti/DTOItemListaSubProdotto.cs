/*
 * List item that holds an association id, a product id and the product's name.
 */
namespace JalleNor.Prodotti
{
    public class DTOItemListaSubProdotto

    {
        #region Variabili

        public long Id_AssProdotti { get; set; }
        public long Id_Prodotto { get; set; }
        public string NomeProdotto { get; set; }

        #endregion
    }
}

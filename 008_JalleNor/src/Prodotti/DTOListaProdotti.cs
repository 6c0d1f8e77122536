/*
 * One row of a product list as plain properties. Every numeric field is non-nullable, so unset
 * costs and prices read as 0 rather than null.
 */
namespace JalleNor.Prodotti
{
    public class DTOListaProdotti
    {
        #region variabili

        /// <summary>
        /// The hit count sits on each row rather than on a wrapper.
        /// </summary>
        public int intTotalHits { get; set; }
        public long idProdotto { get; set; }
        public byte tipologia { get; set; }
        public int Quantity { get; set; }
        public string Nome { get; set; }
        public string riferimento { get; set; }
        public string ean { get; set; }
        public string Descrizione { get; set; }
        public string categoria { get; set; }
        public decimal CostoAcquisto { get; set; }
        public decimal CostoAcquistoii { get; set; }
        public decimal prezzo { get; set; }
        public decimal prezzoii { get; set; }
        public decimal PercRicarico { get; set; }

        #endregion
    }
}

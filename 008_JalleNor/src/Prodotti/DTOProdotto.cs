namespace JalleNor.Prodotti
{
    /// <summary>
    /// Rappresenta il modello dati del prodotto
    /// </summary>
    public class DTOProdotto
    {
    }
}

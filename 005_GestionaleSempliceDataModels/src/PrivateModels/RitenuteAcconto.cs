/*
 * Data holder pairing a short IdRitenuta and Descrizione with a decimal Tasso.
 */
namespace GestionaleSempliceDataModels.PrivateModels
{
    public class RitenuteAcconto
    {
        public short IdRitenuta { get; set; }
        public string Descrizione { get; set; }
        public decimal Tasso { get; set; }
    }
}

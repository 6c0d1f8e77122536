/*
 * Holds one detail row: nome, qta, iva, prezzo and an optional sconto, with row type, linked order
 * id and Riferimento. idProdotto and idMisura are nullable, so a row may carry neither.
 */
namespace GestionaleSempliceDataModels.PrivateModels
{
    public class DettagliFattura
    {
        public int idDettaglioFattura { get; set; }
        public long? idProdotto { get; set; }
        public string nome { get; set; }
        public int idtipo { get; set; }
        public decimal qta { get; set; }
        public decimal iva { get; set; }
        public decimal prezzo { get; set; }
        public decimal? sconto { get; set; }
        public short idtipologiaRows { get; set; }
        public long idOrdineCollegato { get; set; }
        public string Riferimento { get; set; }
        public short? idMisura { get; set; }
    }
}

/*
 * Flat row shape for a list of actions, made only of auto-properties with no logic. It carries
 * every field of AzioneSend except IdAccountEmail, and adds recipient, type and name descriptions,
 * optional customer and supplier ids, and a TotalHits count.
 */
using System;

namespace JalleNor.Azioni
{
    public class AzioneLista
    {
        public int IdAzione { get; set; }
        public byte IdTipoAzione { get; set; }
        public string TestoAzione { get; set; }
        public string Destinatario { get; set; }
        public string TipoDestinatario { get; set; }
        public string DesTipoAzione { get; set; }
        public string NomeAzione { get; set; }
        public string OggettoAzione { get; set; }
        public DateTime DataAzione { get; set; }
        public string Cellulare { get; set; }
        public string Email { get; set; }
        /// <summary>
        /// Null leaves this date unset, whereas DataAzione is not nullable and can never be null.
        /// </summary>
        public DateTime? DataEvasione { get; set; }
        public DateTime? DataPreCarico { get; set; }
        public string DesEsitoAzione { get; set; }
        public int TotalHits { get; set; }
        public int? IdCliente { get; set; }
        public int? IdFornitore { get; set; }
    }
}

/*
 * Action data as a property bag. It holds the core fields shared with AzioneLista and adds an
 * optional email account id.
 */
using System;

namespace JalleNor.Azioni
{
    public class AzioneSend
    {
        public int IdAzione { get; set; }
        public byte IdTipoAzione { get; set; }
        public string TestoAzione { get; set; }
        public string OggettoAzione { get; set; }
        public DateTime DataAzione { get; set; }
        public string Cellulare { get; set; }
        public string Email { get; set; }
        public DateTime? DataEvasione { get; set; }
        public DateTime? DataPreCarico { get; set; }
        /// <summary>
        /// Null leaves the account unset, and an Int16 holds at most 32767.
        /// </summary>
        public Int16? IdAccountEmail { get; set; }
        public string DesEsitoAzione { get; set; }
    }
}

/*
 * Row shape filled by ListaAzioniPaging from the Sel_ListaAzioniPaging procedure; SqlQuery sets
 * each property from the result column of the same name.
 */
namespace GestionaleSempliceDataModels.PrivateModels.Azioni
{
    using System;

    public class AzioneLista
    {
        public int IdAzione { get; set; }

        public byte IdTipoAzione { get; set; }

        public string Destinatario { get; set; }

        public string NomeAzione { get; set; }

        public string TestoAzione { get; set; }

        public string DesTipoAzione { get; set; }

        public string TipoDestinatario { get; set; }

        public string OggettoAzione { get; set; }

        public DateTime DataAzione { get; set; }

        public string Cellulare { get; set; }

        public string Email { get; set; }

        /// <summary>
        /// DataEvasione and DataPreCarico are nullable because RepoAzioni leaves them null until an
        /// action is completed or taken.
        /// </summary>
        public DateTime? DataEvasione { get; set; }

        public DateTime? DataPreCarico { get; set; }

        public string DesEsitoAzione { get; set; }

        public int TotalHits { get; set; }

        public int? IdCliente { get; set; }

        public int? IdFornitore { get; set; }
    }
}

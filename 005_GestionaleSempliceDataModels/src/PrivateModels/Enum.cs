/*
 * Nested enums hold the fixed numeric codes for order states, document types, invoice subtypes,
 * grid kinds, address kinds, action types, detail row kinds and activity kinds. The numbers are
 * explicit and have gaps. StatoOrdine starts at 2, TipologiaDocumenti jumps from 7 to 10, and
 * EnumIdTipoGridControl skips 2 and 4.
 */
namespace GestionaleSempliceDataModels.PrivateModels
{
    /// <summary>
    /// Inside this namespace the name Enum resolves to this class, hiding System.Enum unless it is
    /// qualified.
    /// </summary>
    public class Enum
    {
        public enum StatoOrdine
        {
            Confermato = 2,
            ParzialmenteConcluso = 3,
            Concluso = 4,
            Annullato = 5
        }

        public enum TipologiaDocumenti
        {
            FatturadiVendita = 1,
            NotadiCredito = 2,
            Preventivo = 3,
            FatturaAcquisto = 4,
            ResoFornitore = 5,
            DocumentodiTrasporto = 6,
            Ordine = 7,
            RicevutaFiscale=10
        }

        public enum SottoTipoFattura
        {
            Immediata = 1,
            Accompagnatoria = 2,
            Differita = 3,
            Acconto = 4
        }

        public enum EnumIdTipoGridControl
        {
            EleOrdini = 1,
            EleProdotti = 3,
            ElePagamentiDettaglio = 5,
            EleDocAttivi = 6,
            CercaProdotti = 7,
            EleDocPassivi = 8,
            ElencoClienti = 9
        }

        /// <summary>
        /// The enum is byte-backed so it converts directly to byte columns.
        /// </summary>
        public enum TipoIndirizzo : byte
        {
            Fatturazione = 1,
            Spedizione = 2
        }

        /// <summary>
        /// Byte-backed to match the byte IdTipoAzione of AzioneLista and the byte parameter of
        /// getAzioniOdierneDaEseguire.
        /// </summary>
        public enum TipoAzione : byte
        {
            Promemoria = 1,
            Email = 2,
            Sms = 3
        }

        /// <summary>
        /// Row kinds of a document grid (ProdottoOrdine.IdTipologiaRow): a catalogue product and
        /// a free-text row. The other kinds are 004's TipoRige.
        /// </summary>
        public enum TipoDettaglioFattura
        {
            NORMALE = 1,
            SIMBOLO = 5
        }

        /// <summary>
        /// Only VETRO has an explicit value; AUTN and VETRERIA get 1 and 2 by position, so
        /// reordering them changes their numbers.
        /// </summary>
        public enum TipologiaAttivita
        {
            VETRO = 0,
            AUTN,
            VETRERIA
        }
    }
}

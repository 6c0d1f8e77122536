/*
 * Data holder linking a named numbering (NameNumDoc) to a document type id, with a byte FlgAttivo
 * column.
 */
namespace GestionaleSempliceDataModels.PrivateModels
{
    public class NumerazioneDocumenti
    {
        public int IdNumDoc { get; set; }
        public string NameNumDoc { get; set; }
        public short IdTipoDoc { get; set; }
        public byte FlgAttivo { get; set; }
    }
}

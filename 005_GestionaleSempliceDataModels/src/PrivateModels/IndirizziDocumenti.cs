/*
 * Key/Value pair extended with shipping and billing address texts and a parent id.
 */
namespace GestionaleSempliceDataModels.PrivateModels
{
    public class IndirizziDocumenti
    {
        public int Key { get; set; }
        public string Value { get; set; }
        public string IndirizzoSpedizioni { get; set; }
        public string IndirizzoFatturazioni { get; set; }
        public int IdParent { get; set; }
    }
}

/*
 * Data holder giving each IdSpese a description, a decimal Importo, an int IdIva and a byte
 * FlgAttivo.
 */
namespace GestionaleSempliceDataModels.PrivateModels
{
    public class Spese
    {
        public int IdSpese { get; set; }
        public string DesSpese { get; set; }
        public decimal Importo { get; set; }
        public int IdIva { get; set; }
        public byte FlgAttivo { get; set; }
    }
}

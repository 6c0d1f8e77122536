/*
 * Pairs a byte order state id (0–255) with its description.
 */
namespace JalleNor.Ordini
{
    public class DTOBasStatoOrdine
    {
        public byte IdStatoOrdine { get; set; }
        public string DesStatoOrdine { get; set; }
    }
}

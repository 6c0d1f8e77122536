/*
 * Holds a row shape shared by both extraction procedures called from DAL, mapped by column name.
 */
namespace FEImplementation.DataModel
{
    public class FE_FattureDaInviare
    {
        public long IdFattura { get; set; }
        public string BookedFileName { get; set; }
        public string ExternaID { get; set; }
        public string FileName { get; set; }
    }

}

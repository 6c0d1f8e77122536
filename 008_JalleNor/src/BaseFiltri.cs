/*
 * Abstract base for list filters. It holds paging, sort and search settings, and the order and
 * product filter types inherit them.
 */
namespace JalleNor
{
    public abstract class BaseFiltri
    {
        /// <summary>
        /// The search strings start empty rather than null, while OrderBY stays null and both
        /// paging ints stay 0.
        /// </summary>
        public BaseFiltri()
        {
            CercaPer = "";
            CercaValore = "";
            CercaTipo = "";
        }

        public int NPagina { get; set; }
        public int SizePagina { get; set; }
        public string OrderBY { get; set; }

        public string CercaPer { get; set; }
        public string CercaTipo { get; set; }
        public string CercaValore { get; set; }
    }
}

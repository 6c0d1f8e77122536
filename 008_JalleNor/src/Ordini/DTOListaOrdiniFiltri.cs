/*
 * Order list filters that add date range, document, state, product and customer criteria to the
 * BaseFiltri paging and search fields.
 */
using System;
namespace JalleNor.Ordini
{
    public class DTOListaOrdiniFiltri : BaseFiltri
    {
        #region Parametri di Ricerca

        public Nullable<DateTime> DataDal { get; set; }
        public Nullable<DateTime> DataAl { get; set; }
        public string NumDoc { get; set; }
        public string StatoOrdine { get; set; }
        public string SelProdotti { get; set; }
        /// <summary>
        /// Not nullable, so it reads as 0 when unset.
        /// </summary>
        public int SelIdCliente { get; set; }
        #endregion
    }
}

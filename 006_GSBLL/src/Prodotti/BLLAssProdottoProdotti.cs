/*
 * Manager for links between products. It adds a sub-product query that returns the service's
 * IQueryable unchanged, so callers can compose it further.
 */
using GestionaleSempliceDataModels;
using GestionaleSempliceDataModels.Service;
using JalleNor.Prodotti;
using ServiceManager;
using System.Linq;

namespace GSBLL.Prodotti
{
    public class BLLAssProdottoProdotti : BaseManager<DTOAssProdottoProdotti, Ass_ProdottoProdotti,SrvAssProdottoProdotti>
    {
        public IQueryable<DTOItemListaSubProdotto> getListaSubProdotti(long IdProdotto) {
            return _service.getListaSubProdotti(IdProdotto);
        }
    }
}

/*
 * Lists the sub-products of a parent product by joining Ass_ProdottoProdotti to Prodotto through
 * the context held by BaseServiceGS.
 */
using System;
using System.Data.Entity;
using System.Linq;

namespace GestionaleSempliceDataModels.Service
{
    public class SrvAssProdottoProdotti : BaseServiceGS<Ass_ProdottoProdotti>
    {
        public IQueryable<JalleNor.Prodotti.DTOItemListaSubProdotto> getListaSubProdotti(long IdProdotto)
        {
            try
            {
                // The query is deferred and runs only when the caller enumerates it. The context
                // must still be open then, and failures appear there, outside this catch. Links
                // with no matching Prodotto are dropped by the inner join.
                return _context.Ass_ProdottoProdotti.Join(
                                _context.Prodotto, 
                                a => a.Id_Prodotto, 
                                p => p.idProdotto, 
                                (a,p) => new{ a,p }
                                ).Where(h => h.a.Id_ProdottoPadre == IdProdotto).Select(h => new JalleNor.Prodotti.DTOItemListaSubProdotto()
                                {
                                    Id_AssProdotti = h.a.Id_AssProdotti,
                                    Id_Prodotto = h.a.Id_Prodotto,
                                    NomeProdotto = h.p.nome,
                                });
            }
            catch (Exception) { throw; }
        }
    }

}

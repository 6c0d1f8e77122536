/*
 * Reads products for lists and lookups and deletes them, through one data context created per
 * instance and released by Dispose; one lookup opens its own short-lived context instead. Both
 * list properties join each product to its product type, sort by name and then reference, and put
 * a blank row with id 0 first, so a control bound to them starts empty. Each read of a property
 * queries the database again.
 */
using GestionaleSempliceDataModels.PrivateModels;
using System;
using System.Collections.Generic;
using System.Linq;

namespace GestionaleSempliceDataModels
{
    public class RepoProdotti:IDisposable
    {
        /// <summary>
        /// Used by every member except EstraiIDTariffaRitiroConsegna; it is set to null by Dispose,
        /// so calls made after that throw.
        /// </summary>
        private GSDataModel _db;

        public RepoProdotti()
        {
            _db = new GSDataModel();
        }

        public void Dispose()
        {
            if(_db != null)
            {
                _db.Dispose();
                _db = null;
            }
        }

        public List<ProdottiLista> ListaProdottiOnly
        {
            get
            {
                // Keeps only products whose type has FlgMovMagazzino equal to 1; the Iva
                // navigation supplies the VAT rate.
                List<ProdottiLista> Lista = (from p in _db.Prodotto
                                             join t in _db.Bas_TipologiaProdotti on p.tipologia equals t.IdTipoProd
                                             where t.FlgMovMagazzino == 1
                                             orderby p.nome, p.riferimento
                                             select new ProdottiLista()
                                             {
                                                 idProdotto = p.idProdotto,
                                                 nome = p.nome,
                                                 Riferimento = p.riferimento,
                                                 prezzo = p.prezzo,
                                                 tassoIva = p.Iva.tasso,
                                                 sconto = p.sconto,
                                                 FlgMovMagazzino = t.FlgMovMagazzino,
                                                 IdTipoProd = (short)t.IdTipoProd
                                             }).ToList();
                Lista.Insert(0,new ProdottiLista { idProdotto = 0, nome = "",prezzo=0 });
                return Lista;
            }
        }

        public List<ProdottiLista> ListaProdottiListe
        {
            get
            {
                // Same projection as ListaProdottiOnly but without the FlgMovMagazzino filter; the
                // inner join still drops products whose tipologia matches no type.
                List<ProdottiLista> Lista = (from p in _db.Prodotto
                                             join t in _db.Bas_TipologiaProdotti on p.tipologia equals t.IdTipoProd
                                             orderby p.nome, p.riferimento
                                             select new ProdottiLista()
                                             {
                                                 idProdotto = p.idProdotto,
                                                 nome = p.nome,
                                                 Riferimento = p.riferimento,
                                                 prezzo = p.prezzo,
                                                 tassoIva = p.Iva.tasso,
                                                 sconto = p.sconto,
                                                 FlgMovMagazzino = t.FlgMovMagazzino,
                                                 IdTipoProd = (short)t.IdTipoProd
                                             }).ToList();
                Lista.Insert(0, new ProdottiLista { idProdotto = 0, nome = "",prezzo=0 });
                return Lista;
            }
        }

        /// <summary>
        /// Returns the sigla of the product's unit of measure, or null when the product or its
        /// measure is not found.
        /// </summary>
        public string getUnitadiMisura(long idProdotto)
        {
            return (from p in _db.Prodotto
                    join tp in _db.Misura on p.idMisura equals tp.IdMisura
                    where p.idProdotto == idProdotto
                    select tp.sigla).FirstOrDefault();
        }
        /// <summary>
        /// Returns a product with this ean, or null; when several match, which one comes back is
        /// not fixed by any ordering.
        /// </summary>
        public Prodotto getProdottoByEan(string ean)
        {
            return _db.Prodotto.Where(p => p.ean == ean).FirstOrDefault();
        }
        public Prodotto getProdottoById(long id)
        {
            return _db.Prodotto.Where(p => p.idProdotto == id).FirstOrDefault();
        }

        /// <summary>
        /// Finds a product id by exact name and category, while IdIva and IdTipo take no part in
        /// the lookup. It uses its own context, disposed before returning, and throws when nothing
        /// matches.
        /// </summary>
        public long EstraiIDTariffaRitiroConsegna(string nome, int idCategoria, int IdIva, byte IdTipo)
        {
            long ret = 0;
            try
            {
                using (GSDataModel db = new GSDataModel())
                {
                    var prod = db.Prodotto.Where(c => c.nome == nome && c.idCategoria == idCategoria).FirstOrDefault();
                    if (prod == null)
                    {
                        throw new Exception("Impossibile individuare la tariffa");
                    }

                    ret = prod.idProdotto;
                }

                return ret;
            }
            catch (Exception)
            {
                throw;
            }

        }
        public void DeleteProdotto(int idprodotto)
        {
            // Find looks in the context's tracked entities before the database; the int id is
            // widened to long to match the key.
            var entity = _db.Prodotto.Find((long)idprodotto);
            _db.Entry(entity).State = System.Data.Entity.EntityState.Deleted;
            _db.SaveChanges();
        }

    }

}

/*
 * Sets the contract for the manager layer. Operations take and return the mapped type TMap,
 * address rows by long keys and filter with predicates over the entity type TObject. TVM overloads
 * map results to a type the caller chooses, and the interface is disposable.
 */
using System.Linq.Expressions;
using System.Collections.Generic;

namespace ServiceManager
{
    public interface IBaseManager<TMap, TObject, TService> : System.IDisposable
        where TMap : class
        where TObject : class
    {
        TMap AddOrUpdate(TMap t);
        TMap Add(TMap t);
        TMap Get(long id);
        TObject GetTObj(long id);
        ICollection<TMap> GetAll();
        ICollection<TVM> GetAll<TVM>();
        TMap Update(TMap updated, long key);
        ICollection<TMap> FindAll(Expression<System.Func<TObject, bool>> match);
        ICollection<TVM> FindAll<TVM>(Expression<System.Func<TObject, bool>> match);
        void Delete(long id);
    }
}

/*
 * Sets the contract for data access to one entity type: add, update, delete, count and lookups by
 * long key, by predicate or with comma-separated include paths. GetByIdQuery and GetQuery return
 * composable queries rather than results. Being IDisposable lets an implementation hold a context
 * that callers release.
 */
using System.Linq;
using System.Linq.Expressions;
using System.Collections.Generic;

namespace ServiceManager
{
    public interface IBaseService<TObject> : System.IDisposable
        where TObject : class
    {
        TObject AddOrUpdate(TObject t);
        TObject Add(TObject t);
        IEnumerable<TObject> AddAll(IEnumerable<TObject> tList);
        int Count();
        void Delete(TObject t);
        TObject Find(Expression<System.Func<TObject, bool>> match);
        TObject Find(Expression<System.Func<TObject, bool>> match, string include);
        ICollection<TObject> FindAll(Expression<System.Func<TObject, bool>> match);
        ICollection<TObject> FindAll(Expression<System.Func<TObject, bool>> match, string include);
        TObject Get(long id);
        TObject Get(long id, string include);
        ICollection<TObject> GetAll();
        ICollection<TObject> GetAll(string include);
        TObject Update(TObject updated, long key);
        IQueryable<TObject> GetByIdQuery(long id);
        IQueryable<TObject> GetQuery();        
    }
}

/*
 * Wraps a service for one entity type and converts between the caller-facing type TMap and the
 * entity type TObject using AutoMapper's static Mapper, so maps between the types in use must be
 * configured. Each manager creates and owns its own TService, and Dispose passes disposal on to
 * that service. Writes map TMap to TObject, hand the copy to the service and map the returned
 * entity back. Reads map service results to TMap, or to a TVM type that the caller picks for each
 * call.
 */
using System;
using System.Linq.Expressions;
using System.Collections.Generic;
using AutoMapper;

namespace ServiceManager
{
    public partial class BaseManager<TMap, TObject, TService> : IBaseManager<TMap, TObject, TService>
        where TService : IBaseService<TObject>, new()
        where TMap : class
        where TObject : class
    {

        /// <summary>
        /// Created once per manager by the parameterless constructor, which is why TService carries
        /// the new() constraint.
        /// </summary>
        protected TService _service;
        public BaseManager()
        {
            this._service = new TService();
        }

        #region IBaseManagerMembers

        public virtual ICollection<TMap> GetAll()
        {
            return Mapper.Map<List<TMap>>(_service.GetAll());
        }

        /// <summary>
        /// Maps the input to TObject, stores it through the service and maps the stored entity
        /// back, so generated keys reach the caller.
        /// </summary>
        public virtual TMap Add(TMap t)
        {
            return Mapper.Map<TMap>(_service.Add(Mapper.Map<TObject>(t)));
        }

        /// <summary>
        /// The service receives a mapped copy, so the caller's TMap object is left untouched and
        /// any values set during the save show up only in the returned object.
        /// </summary>
        public virtual TMap AddOrUpdate(TMap t)
        {
            return Mapper.Map<TMap>(_service.AddOrUpdate(Mapper.Map<TObject>(t)));
        }

        /// <summary>
        /// Returns null when no row has the key.
        /// </summary>
        public virtual TMap Update(TMap updated, long key)
        {
            return Mapper.Map<TMap>(_service.Update(Mapper.Map<TObject>(updated), key));
        }

        public virtual TMap Get(long id)
        {
            return Mapper.Map<TMap>(_service.Get(id));
        }
        /// <summary>
        /// Skips mapping and returns the entity object exactly as the service gives it.
        /// </summary>
        public virtual TObject GetTObj(long id)
        {
            return _service.Get(id);
        }
        /// <summary>
        /// The predicate is written against TObject, not TMap, because the service evaluates it
        /// against entities.
        /// </summary>
        public virtual ICollection<TMap> FindAll(Expression<Func<TObject, bool>> match)
        {
            return Mapper.Map<List<TMap>>(_service.FindAll(match));
        }
        /// <summary>
        /// The service deletes by entity rather than by key, so the row is loaded first; the catch
        /// rethrows unchanged, so failures from either call reach the caller.
        /// </summary>
        public virtual void Delete(long id)
        {
            try
            {
                TObject t = _service.Get(id);
                _service.Delete(t);
            }
            catch (System.Exception)
            {
                throw;
            }
        }
        /// <summary>
        /// The target type is chosen per call, for example a smaller view model, provided a map
        /// from TObject to TVM exists.
        /// </summary>
        public ICollection<TVM> GetAll<TVM>()
        {
            return Mapper.Map<List<TVM>>(_service.GetAll());
        }

        public ICollection<TVM> FindAll<TVM>(Expression<Func<TObject, bool>> match)
        {
            return Mapper.Map<List<TVM>>(_service.FindAll(match));
        }
        #endregion

        #region IDisposableMember

        public void Dispose()
        {
            _service.Dispose();
        }
        #endregion
    }
}

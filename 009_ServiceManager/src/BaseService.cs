/*
 * Gives data access for one entity type over an Entity Framework DbContext. The constructor
 * creates a new TContext and, from its underlying ObjectContext, an ObjectSet. Most operations go
 * through DbContext.Set<TObject>(), while string include paths and key-member metadata come from
 * the ObjectSet; both sit on the same context and so share one change tracker. Each write calls
 * SaveChanges straight away, so every Add, Update or Delete is saved separately. Dispose releases
 * the context, and the service cannot be used after that.
 */
using System;
using System.Linq;
using System.Linq.Expressions;
using System.Data;
using System.Collections.Generic;
using System.Data.Entity;
using System.Data.Entity.Migrations;
using System.Data.Entity.Infrastructure;
using System.Data.Entity.Core;
using System.Data.Entity.Core.Objects;
using System.Data.Entity.Core.Objects.DataClasses;
using System.Data.Entity.Core.Metadata.Edm;



namespace ServiceManager
{
    public abstract class BaseService<TObject, TContext> : IBaseService<TObject>
        where TObject : class
        where TContext : DbContext, new()
    {

        /// <summary>
        /// Owned by this instance and disposed in Dispose.
        /// </summary>
        protected TContext _context;
        /// <summary>
        /// Bound to the same context as _context; it serves Entity SQL queries, Include paths and
        /// EDM metadata for the key.
        /// </summary>
        protected ObjectSet<TObject> objectSet;
        public BaseService()
        {
            this._context = new TContext();

            //create the objectContext for include method
            ObjectContext objContext = ((IObjectContextAdapter)_context).ObjectContext;
                
            //create the objectSet for include method
            objectSet = objContext.CreateObjectSet<TObject>();
        }

        #region IBaseServiceMembers
        public TObject Get(long id)
        {
            // Find checks entities the context already tracks before querying the database, and
            // returns null when no row has the key; KeyValue converts the id to the key's CLR
            // type.
            return _context.Set<TObject>().Find(KeyValue(id));
        }

        public virtual ICollection<TObject> GetAll()
        {
            return _context.Set<TObject>().ToList();
        }

        /// <summary>
        /// SingleOrDefault returns null when nothing matches and throws InvalidOperationException
        /// when more than one row matches.
        /// </summary>
        public virtual TObject Find(Expression<Func<TObject, bool>> match)
        {
            return _context.Set<TObject>().SingleOrDefault(match);
        }

        public virtual ICollection<TObject> FindAll(Expression<Func<TObject, bool>> match)
        {
            return _context.Set<TObject>().Where(match).ToList();
        }

        /// <summary>
        /// After SaveChanges, store-generated keys are written back onto t, and that same instance
        /// is returned; a validation failure is rethrown unchanged.
        /// </summary>
        public virtual TObject Add(TObject t)
        {
            try
            {
                _context.Set<TObject>().Add(t);
                _context.SaveChanges();
                return t;
            }
            catch(System.Data.Entity.Validation.DbEntityValidationException e)
            {
                string error = "";
                foreach (var entityValidationError in e.EntityValidationErrors)
                {
                    foreach (var validationError in entityValidationError.ValidationErrors)
                    {
                        error += validationError.PropertyName + "--" + validationError.ErrorMessage;
                    }
                }
                throw;
            }
        }

        /// <summary>
        /// The Migrations AddOrUpdate matches on primary key: it inserts when no row has t's key
        /// and otherwise overwrites that row's values.
        /// </summary>
        public virtual TObject AddOrUpdate(TObject t)
        {
            try
            {
                _context.Set<TObject>().AddOrUpdate(t);
                _context.SaveChanges();
                return t;
            }
            catch(System.Data.Entity.Validation.DbEntityValidationException e)
            {
                string error = "";
                foreach (var entityValidationError in e.EntityValidationErrors)
                {
                    foreach (var validationError in entityValidationError.ValidationErrors)
                    {
                        error += validationError.PropertyName + "--" + validationError.ErrorMessage;
                    }
                }
                throw;
            }
        }

        /// <summary>
        /// All items are added first and then saved in a single SaveChanges call.
        /// </summary>
        public virtual IEnumerable<TObject> AddAll(IEnumerable<TObject> tList)
        {
            _context.Set<TObject>().AddRange(tList);
            _context.SaveChanges();
            return tList;
        }

        /// <summary>
        /// Returns null when updated is null or no row has the key. Otherwise SetValues copies
        /// updated's scalar properties by name onto the tracked row, and only the values that
        /// changed are saved. Example: key 5 with an existing row means values are copied, saved,
        /// and the tracked row is returned.
        /// </summary>
        public virtual TObject Update(TObject updated, long key)
        {
            if (updated == null)
                return null;

            TObject existing = _context.Set<TObject>().Find(KeyValue(key));

            if (existing != null)
            {

                _context.Entry(existing).CurrentValues.SetValues(updated);
                _context.SaveChanges();
            }

            return existing;
        }

        /// <summary>
        /// Remove needs an entity that this context tracks; the manager passes one loaded through
        /// Get.
        /// </summary>
        public virtual void Delete(TObject t)
        {
            _context.Set<TObject>().Remove(t);
            _context.SaveChanges();
        }

        /// <summary>
        /// Runs a COUNT query in the database without loading any rows.
        /// </summary>
        public virtual int Count()
        {
            return _context.Set<TObject>().Count();
        }

        #endregion

        #region ExtendedBaseRepositoryMembers
        /// <summary>
        /// Generate a query containing the include statement
        /// </summary>
        /// <param name="includes">Comma delimited string to include navigation properties</param>
        private IQueryable<TObject> GetInclude(string includes)
        {
            // Each comma-separated path is trimmed and added; empty entries are skipped. Example:
            // "Orders, Orders.Items" adds Include("Orders") and then Include("Orders.Items"). A
            // null or empty string adds no includes.
            IQueryable<TObject> query = this.objectSet;
            if (!string.IsNullOrEmpty(includes))
            {
                foreach (var include in includes.Split(new char[] { ',' }, StringSplitOptions.RemoveEmptyEntries))
                {
                    query = query.Include(include.Trim());
                }
            }
            return query;
        }

        /// <summary>
        /// Gets entry using a predicate with include properties
        /// </summary>
        /// <param name="match">filter condition</param>
        /// <param name="include">comma seperated navigation properties</param>
        public TObject Find(Expression<Func<TObject, bool>> match, string include)
        {
            IQueryable<TObject> query = GetInclude(include);
            return query.SingleOrDefault(match);
        }

        public ICollection<TObject> FindAll(Expression<Func<TObject, bool>> match, string include)
        {
            IQueryable<TObject> query = GetInclude(include);
            return query.Where(match).ToList();
        }
        /// <summary>
        /// Find matches tracked entities by key value and type, so an id for an int, short or
        /// byte key is converted from long to the key's own type.
        /// </summary>
        private object KeyValue(long id)
        {
            // Reads the first key member from EDM metadata. Example: for an int key, id 42L
            // becomes the int 42; an id outside int's range makes Convert.ChangeType throw
            // OverflowException.
            var keyType = (PrimitiveType)objectSet.EntitySet.ElementType.KeyMembers[0].TypeUsage.EdmType;
            return Convert.ChangeType(id, keyType.ClrEquivalentType);
        }
        /// <summary>
        /// Gets get the entity key
        /// </summary>
        /// <param name="objectSet"></param>
        /// <param name="keyValue"></param>
        protected static EntityKey GetEntityKey<T>(ObjectSet<T> objectSet, object keyValue) where T : class
        {
            // Qualifies the key by container and entity set name; the key member name comes from
            // the first key member.
            string Key = string.Format("{0}.{1}", objectSet.Context.DefaultContainerName, objectSet.EntitySet.Name);
            string KeyMember = objectSet.EntitySet.ElementType.KeyMembers[0].ToString();

            return new EntityKey(Key, new[] { new EntityKeyMember(KeyMember, keyValue) });
        }
        /// <summary>
        /// Gets get the entry using an id and include properties
        /// </summary>
        /// <param name="id">id of the entry</param>
        /// <param name="include">include properties</param>
        public TObject Get(long id, string include)
        {
            // Only the key member's name is used, to build an Entity SQL predicate such as "it.Id
            // = @Id". Here "it" is ObjectQuery's default alias, and the id is bound as a
            // parameter.
            string criteria = GetEntityKey(objectSet, id).EntityKeyValues.First().Key;
            string query = "it."+criteria + " = @Id";

            ObjectQuery<TObject> query1 = this.objectSet.Where(query, new ObjectParameter("Id", id));
            if (!string.IsNullOrEmpty(include))
            {
                foreach (var value in include.Split(new char[] { ',' }, StringSplitOptions.RemoveEmptyEntries))
                {
                    query1 = query1.Include(value.Trim());
                }
            }
            // Returns null when no row matches the key.
            return query1.SingleOrDefault();
        }
        /// <summary>
        /// Gets all entits from a table
        /// </summary>
        /// <param name="include">include properties</param>
        public ICollection<TObject> GetAll(string include)
        {
            IQueryable<TObject> query = GetInclude(include);
            return query.ToList();
        }
        /// <summary>
        /// Gets a linq query of the entry using an id key
        /// </summary>
        /// <param name="id">id key of the search entry</param>
        public IQueryable<TObject> GetByIdQuery(long id)
        {
            // The query is returned without running; it executes when enumerated, so the context
            // must not be disposed before then.
            string criteria = GetEntityKey(objectSet, id).EntityKeyValues.First().Key;
            string query = "it." + criteria + " = @Id";

            ObjectQuery<TObject> query1 = this.objectSet.Where(query, new ObjectParameter("Id", id));
            return query1;
        }
        /// <summary>
        /// Gets a linq query for the entry
        /// </summary>
        public IQueryable<TObject> GetQuery()
        {
            // Callers can compose further LINQ on this query; it runs against this service's
            // context.
            return _context.Set<TObject>();
        }
        #endregion

        #region IDisposableMember

        public void Dispose()
        {
            _context.Dispose();
        }
        #endregion
    }
}

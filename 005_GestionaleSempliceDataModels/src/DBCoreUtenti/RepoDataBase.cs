/*
 * Gives read-only access to the database list through a DBCoreUtenti context that the repository
 * creates on construction and disposes in Dispose.
 */
namespace GestionaleSempliceDataModels.DBCoreUtenti
{
    using GestionaleSempliceDataModels.PrivateModels;
    using System;
    using System.Collections.Generic;
    using System.Linq;

    public class RepoDataBase : IDisposable
    {
        DBCoreUtenti _db;
        public RepoDataBase()
        {
            _db = new DBCoreUtenti();
        }
        public void Dispose()
        {
            if (_db != null)
            {
                _db.Dispose();
                _db = null;
            }
        }

        public List<KeyValuePairInt> GetListaDataBase
        {
            get
            {
                // Each read of the property runs a new query ordered by alias; the short
                // IdDataBase widens implicitly to the int Key.
                return (from p in _db.Bas_DataBase orderby p.AliasDataBase select new KeyValuePairInt { Key = p.IdDataBase, Value = p.AliasDataBase }).ToList();
            }
        }

        public Bas_DataBase getDataBase(short id)
        {
            // Returns null for an unknown id.
            return (from p in _db.Bas_DataBase where p.IdDataBase == id select p).FirstOrDefault();
        }
    }
}

/*
 * Ties BaseService to the DBCoreUtenti context for services on that database.
 */
using System.Data.Entity;
using ServiceManager;

namespace GestionaleSempliceDataModels.Service
{
    public class BaseServiceCoreUtenti<TObject> : BaseService<TObject, global::GestionaleSempliceDataModels.DBCoreUtenti.DBCoreUtenti> where TObject : class
    {
    }
}

/*
 * Ties BaseService to GSDataModel, leaving only the entity type open.
 */
using System.Data.Entity;
using ServiceManager;

namespace GestionaleSempliceDataModels.Service
{
    public class BaseServiceGS<TObject> : BaseService<TObject, GSDataModel> where TObject : class
    {
    }
}

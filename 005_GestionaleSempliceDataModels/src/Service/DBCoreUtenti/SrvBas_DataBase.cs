using System.Data.Entity;

namespace GestionaleSempliceDataModels.Service.DBCoreUtenti
{
    /// <summary>
    /// Data service for Bas_DataBase, going through the DBCoreUtenti context.
    /// </summary>
    public class SrvBas_DataBase : BaseServiceCoreUtenti<global::GestionaleSempliceDataModels.DBCoreUtenti.Bas_DataBase>
    {
    }
}

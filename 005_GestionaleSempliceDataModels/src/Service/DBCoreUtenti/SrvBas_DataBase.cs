using System.Data.Entity;

namespace GestionaleSempliceDataModels.Service.DBCoreUtenti
{
    /// <summary>
    /// Data service for Bas_DataBase, going through the GSDataModel context.
    /// </summary>
    public class SrvBas_DataBase : BaseServiceGS<global::GestionaleSempliceDataModels.DBCoreUtenti.Bas_DataBase>
    {
    }
}

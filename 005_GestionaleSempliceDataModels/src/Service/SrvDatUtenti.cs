/*
 * Service for Dat_Utenti rows on the DBCoreUtenti context, adding no members.
 */
using System.Data.Entity;

namespace GestionaleSempliceDataModels.Service
{
    public class SrvDatUtenti : BaseServiceCoreUtenti<global::GestionaleSempliceDataModels.DBCoreUtenti.Dat_Utenti>
    {
    }
}

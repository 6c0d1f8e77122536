/*
 * Service for Bas_StatoOrdine rows; it adds no members to BaseServiceGS.
 */
using System.Data.Entity;

namespace GestionaleSempliceDataModels.Service
{
    public class SrvBasStatoOrdine : BaseServiceGS<Bas_StatoOrdine>
    {
    }
}

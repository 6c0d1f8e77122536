/*
 * Service for Ordine rows; it adds no members to BaseServiceGS.
 */
using System.Data.Entity;

namespace GestionaleSempliceDataModels.Service
{
    public class SrvOrdini : BaseServiceGS<Ordine>
    {
    }
}

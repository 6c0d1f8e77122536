/*
 * Service for Prodotto rows; it adds no members to BaseServiceGS.
 */
using System.Data.Entity;

namespace GestionaleSempliceDataModels.Service
{
    public class SrvProdotti : BaseServiceGS<Prodotto>
    {
    }
}

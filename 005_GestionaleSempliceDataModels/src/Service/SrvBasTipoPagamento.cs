/*
 * Service for TipoPagamento rows; it adds no members to BaseServiceGS.
 */
using System.Data.Entity;

namespace GestionaleSempliceDataModels.Service
{
    public class SrvBasTipoPagamento : BaseServiceGS<TipoPagamento>
    {
    }
}

/*
 * Service for Cliente rows; it adds no members to BaseServiceGS.
 */
using System.Data.Entity;

namespace GestionaleSempliceDataModels.Service
{
    public class SrvClienti : BaseServiceGS<Cliente>
    {
    }
}

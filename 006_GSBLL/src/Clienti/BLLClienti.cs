/*
 * Client operations, all inherited from BaseManager over DTOCliente, Cliente and SrvClienti.
 */
using ServiceManager;
using GestionaleSempliceDataModels.Service;
using GestionaleSempliceDataModels;
using JalleNor.Clienti;

namespace GSBLL.Clienti
{
    public class BLLClienti:BaseManager<DTOCliente,Cliente,SrvClienti>
    {

    }
}

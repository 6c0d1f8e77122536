/*
 * Order-state manager built on BaseManager that adds a key/value list for drop-downs.
 */
using AutoMapper;
using GestionaleSempliceDataModels;
using GestionaleSempliceDataModels.Service;
using JalleNor;
using JalleNor.Ordini;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using ServiceManager;

namespace GSBLL.Ordini
{
    public class BLLBasStatoOrdine : BaseManager<DTOBasStatoOrdine, Bas_StatoOrdine, SrvBasStatoOrdine>
    {
        /// <summary>
        /// Loads every state through GetAll, switches to in-memory LINQ and keeps only the id and
        /// description. Unlike the payment-type list, it adds no blank entry.
        /// </summary>
        public List<KeyPairValues<byte>> getListaPerDropDown() {
            var res = _service.GetAll().AsEnumerable().Select(s => new KeyPairValues<byte>
            {
                Key = s.IdStatoOrdine,
                Value = s.DesStatoOrdine
            }).ToList();
            return res;
        }
    }
}

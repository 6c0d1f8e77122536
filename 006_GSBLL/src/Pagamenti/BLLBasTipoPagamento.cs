/*
 * Payment-type manager. It reuses DTOBasStatoOrdine as its DTO, with key and name renamed by the
 * AutoMapper maps. It adds a drop-down list and the default payment type.
 */
using GestionaleSempliceDataModels;
using GestionaleSempliceDataModels.Service;
using JalleNor;
using JalleNor.Ordini;
using ServiceManager;
using System.Collections.Generic;
using System.Linq;

namespace GSBLL.Pagamenti
{
    public class BLLBasTipoPagamento : BaseManager<DTOBasStatoOrdine, TipoPagamento, SrvBasTipoPagamento>
    {
        public List<KeyPairValues<int>> getListaPerDropDown() {
            var res = _service.GetAll().AsEnumerable().Select(s => new KeyPairValues<int>
            {
                Key = s.idTipoPagamento,
                Value = s.nome
            }).ToList();
            // A blank entry with key 0 goes first, so two payment types give three entries, and 0
            // means that none is chosen.
            res.Insert(0, new KeyPairValues<int> { Key = 0, Value ="" });
            return res;
        }

        /// <summary>
        /// Returns the id of the payment type flagged predefinito, or 0 when none is flagged.
        /// </summary>
        public int Predefinito
        {
            get
            {
                var s= _service.Find(f => f.predefinito == true);
                if (s == null) { return 0; }
                return s.idTipoPagamento;
            }
        }
    }
}

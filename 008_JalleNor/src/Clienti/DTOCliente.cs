/*
 * Customer record as settable properties with no logic. Optional values use nullable types, so a
 * missing value stays distinct from zero or false.
 */
using System;

namespace JalleNor.Clienti
{
    /// <summary>
    /// Rappresenta il modello dati di un cliente
    /// </summary>
    public class DTOCliente
    {
        /// <summary>
        /// Recupera o imposta l'Id del cliente
        /// </summary>
        public int idCliente { get; set; }
        public Int16? tipologia { get; set; }
        public string titolo { get; set; }
        public string FECodIdentificativoDestinatario { get; set; }
        /// <summary>
        /// A byte rather than a bool, so it holds any value from 0 to 255 and not only two states.
        /// </summary>
        public byte FEFlgViaPec { get; set; }
        /// <summary>
        /// Has three states: true, false, or null when not given.
        /// </summary>
        public bool? genere { get; set; }
        public string nome { get; set; }
        public string cognome { get; set; }
        public string ragioneSociale { get; set; }
        public string piva { get; set; }
        public string cf { get; set; }
        public DateTime? nascita { get; set; }
        public string tel { get; set; }
        public string fax { get; set; }
        public string cell { get; set; }
        public string email { get; set; }
        public string pec { get; set; }
        public string website { get; set; }
        public Int16? idListino { get; set; }
        public int? idPagamento { get; set; }
        public decimal? sconto { get; set; }
        public string note { get; set; }
        /// <summary>
        /// Not nullable, so a new instance reads as false until it is set.
        /// </summary>
        public bool attivo { get; set; }
        public Int16? IdNazione { get; set; }
        public int? IdComuneNasc { get; set; }
    }
}

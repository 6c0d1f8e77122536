/*
 * Order record as a flat set of auto-properties with no behaviour. Amounts use decimal? and most
 * ids use nullable short, int or long types, so unset values read as null. The non-nullable fields
 * are idOrdine, tipologia, IdValuta and the byte flag fields, and these read as 0 until set.
 * idCliente has the same int type as DTOCliente.idCliente.
 */
using System;

namespace JalleNor.Ordini
{
    /// <summary>
    /// Rappresenta i modello dati di un ordine
    /// </summary>
    public class DTOOrdine
    {
        public long idOrdine { get; set; }
        public byte tipologia { get; set; }
        public DateTime? dataOrdine { get; set; }
        /// <summary>
        /// Nullable long, so an order can be left with no number.
        /// </summary>
        public long? numero { get; set; }
        public decimal? imponibile { get; set; }
        public decimal? imposta { get; set; }
        public decimal? totale { get; set; }
        public decimal? sconto { get; set; }
        public decimal? scontoprodotti { get; set; }
        /// <summary>
        /// Flags in this class are bytes, not bools, so they hold 0–255 rather than only true or
        /// false.
        /// </summary>
        public byte FlgBolloVirtuale { get; set; }
        public decimal? spedizione { get; set; }
        public bool? spedizionedocumentata { get; set; }
        public decimal? peso { get; set; }
        public int? colli { get; set; }
        public int? idCliente { get; set; }
        public int? idIndirizzoFatturazione { get; set; }
        public int? idIndirizzoSpedizione { get; set; }
        public Int16? idListino { get; set; }
        public int? idVettore { get; set; }
        public string note { get; set; }
        /// <summary>
        /// Same long type as idOrdine, so it can hold another order's id.
        /// </summary>
        public long? idOrdineRelativo { get; set; }
        public Int16? IdNumDoc { get; set; }
        public string Protocollo { get; set; }
        public Int16? IdSpese { get; set; }
        public decimal? ImportoSpese { get; set; }
        public int? IdIvaSpese { get; set; }
        public decimal? ImportoDaSaldare { get; set; }
        public decimal? ImportoSaldato { get; set; }
        public Int16? IdPorto { get; set; }
        public Int16? IdCauTras { get; set; }
        public Int16? IdIncTras { get; set; }
        public Int16? IdApsBeni { get; set; }
        public byte? IdSTFattura { get; set; }
        /// <summary>
        /// Holds date and time in one value, and is null when not given.
        /// </summary>
        public DateTime? DataOraIniTrasp { get; set; }
        public decimal? pesoNetto { get; set; }
        public string Annotazioni { get; set; }
        public Int16? IdTipoDDT { get; set; }
        /// <summary>
        /// Nullable byte, matching the byte IdStatoOrdine of DTOBasStatoOrdine.
        /// </summary>
        public byte? IdStatoOrdine { get; set; }
        public byte FlgBraretiaRentCar { get; set; }
        public string ContributiDes { get; set; }
        public decimal? ContributiVal { get; set; }
        public decimal? ContributiImporto { get; set; }
        public DateTime? DatSendMail { get; set; }
        public string EmailCliente { get; set; }
        public byte FlgRitAcconto { get; set; }
        public byte? IdRitenuta { get; set; }
        public decimal? Dovuto { get; set; }
        public decimal? ImponibileRitenuta { get; set; }
        public decimal? TotaleRitenuta { get; set; }
        public string PrgContratto { get; set; }
        public int? IdIvaContributi { get; set; }
        public decimal? ContributiTotale { get; set; }
        public byte IdValuta { get; set; }
        /// <summary>
        /// A plain string, which the class gives no structure or format.
        /// </summary>
        public string OtherFields { get; set; }
        public string DataExportPCH4 { get; set; }
        public byte FlgDocEsenteIva { get; set; }
    }
}

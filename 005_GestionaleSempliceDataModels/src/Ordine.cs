/*
 * Sales document entity mapped to table Ordine: one row per document, with its lines in
 * ProdottoOrdine, payments in Pagamento and stock moves in MovimentoMagazzino. Most references
 * appear twice, as a scalar id such as idCliente, IdSpese or IdValuta and as a virtual navigation
 * to the same table. Amounts are nullable decimals, so code that sums them must decide what a null
 * means.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;

namespace GestionaleSempliceDataModels
{
    /// <summary>
    /// Every sales document (invoice, credit note, quote, delivery note, order, receipt);
    /// tipologia tells which one.
    /// </summary>
    [Table("Ordine")]
    public class Ordine
    {
        /// <summary>
        /// Every collection starts as an empty HashSet, so lines, payments and links can be added
        /// to a new document before it is saved.
        /// </summary>
        public Ordine()
        {
            Ass_DDT_Fatture = new HashSet<Ass_DDT_Fatture>();
            Ass_DDT_Fatture1 = new HashSet<Ass_DDT_Fatture>();
            MovimentoMagazzino = new HashSet<MovimentoMagazzino>();
            Ordine1 = new HashSet<Ordine>();
            Pagamento = new HashSet<Pagamento>();
            ProdottoOrdine = new HashSet<ProdottoOrdine>();
            ProdottoOrdine1 = new HashSet<ProdottoOrdine>();
            ProdottoOrdine2 = new HashSet<ProdottoOrdine>();
        }

        /// <summary>
        /// Key is long, the same type as the ids other tables use to point at a document:
        /// ProdottoOrdine.idOrdine, IdDDT and IdFatturaDacconto,
        /// MovimentoMagazzino.idDocumentoVendita and Pagamento.idOrdine.
        /// </summary>
        [Key]
        public long idOrdine { get; set; }

        /// <summary>
        /// Not nullable: an Ordine created in code has tipologia 0 until it is set, so it must be
        /// assigned before saving.
        /// </summary>
        public byte tipologia { get; set; }

        public DateTime? dataOrdine { get; set; }

        public long? numero { get; set; }

        /// <summary>
        /// imponibile, imposta and totale are stored columns; nothing in this class keeps them in
        /// step with the lines, so code that changes the lines must update them too.
        /// </summary>
        public decimal? imponibile { get; set; }

        public decimal? imposta { get; set; }

        public decimal? totale { get; set; }

        public decimal? sconto { get; set; }

        public decimal? scontoprodotti { get; set; }

        /// <summary>
        /// The Flg byte fields (FlgBolloVirtuale, FlgBraretiaRentCar, FlgRitAcconto,
        /// FlgDocEsenteIva) are not nullable, so they read 0 on a new document until set.
        /// </summary>
        public byte FlgBolloVirtuale { get; set; }

        public decimal? spedizione { get; set; }

        public bool? spedizionedocumentata { get; set; }

        public decimal? peso { get; set; }

        public int? colli { get; set; }

        public int? idCliente { get; set; }

        /// <summary>
        /// Both address ids point into IndirizzoCliente and are matched by the two navigations
        /// IndirizzoCliente and IndirizzoCliente1.
        /// </summary>
        public int? idIndirizzoFatturazione { get; set; }

        public int? idIndirizzoSpedizione { get; set; }

        public short? idListino { get; set; }

        public int? idVettore { get; set; }

        [StringLength(4000)]
        public string note { get; set; }

        /// <summary>
        /// The only id of another Ordine held here; Ordine2 is the document this one refers to and
        /// Ordine1 the documents that refer to this one.
        /// </summary>
        public long? idOrdineRelativo { get; set; }

        public short? IdNumDoc { get; set; }

        [StringLength(50)]
        public string Protocollo { get; set; }

        public short? IdSpese { get; set; }

        public decimal? ImportoSpese { get; set; }

        public int? IdIvaSpese { get; set; }

        /// <summary>
        /// Stored amounts, not computed in this class from the Pagamento rows.
        /// </summary>
        public decimal? ImportoDaSaldare { get; set; }

        public decimal? ImportoSaldato { get; set; }

        public short? IdPorto { get; set; }

        public short? IdCauTras { get; set; }

        public short? IdIncTras { get; set; }

        public short? IdApsBeni { get; set; }

        public byte? IdSTFattura { get; set; }

        public DateTime? DataOraIniTrasp { get; set; }

        public decimal? pesoNetto { get; set; }

        [StringLength(1000)]
        public string Annotazioni { get; set; }

        public short? IdTipoDDT { get; set; }

        public byte? IdStatoOrdine { get; set; }

        public byte FlgBraretiaRentCar { get; set; }

        [StringLength(100)]
        public string ContributiDes { get; set; }

        public decimal? ContributiVal { get; set; }

        public decimal? ContributiImporto { get; set; }

        public DateTime? DatSendMail { get; set; }

        [StringLength(250)]
        public string EmailCliente { get; set; }

        public byte FlgRitAcconto { get; set; }

        public byte? IdRitenuta { get; set; }

        public decimal? Dovuto { get; set; }

        public decimal? ImponibileRitenuta { get; set; }

        public decimal? TotaleRitenuta { get; set; }

        [StringLength(50)]
        public string PrgContratto { get; set; }

        public int? IdIvaContributi { get; set; }

        public decimal? ContributiTotale { get; set; }

        public byte IdValuta { get; set; }

        public string OtherFields { get; set; }

        [StringLength(50)]
        public string DataExportPCH4 { get; set; }

        public byte FlgDocEsenteIva { get; set; }

        public byte? IdRegime { get; set; }

        public virtual ICollection<Ass_DDT_Fatture> Ass_DDT_Fatture { get; set; }

        public virtual ICollection<Ass_DDT_Fatture> Ass_DDT_Fatture1 { get; set; }

        public virtual Bas_AspettoBeni Bas_AspettoBeni { get; set; }

        public virtual Bas_CausaliTrasporto Bas_CausaliTrasporto { get; set; }

        public virtual Bas_IncaricatoTrasporto Bas_IncaricatoTrasporto { get; set; }

        public virtual Bas_Listini Bas_Listini { get; set; }

        public virtual Bas_NumerazioneDocumenti Bas_NumerazioneDocumenti { get; set; }

        public virtual Bas_PortoTrasporto Bas_PortoTrasporto { get; set; }

        public virtual Bas_Regimi Bas_Regimi { get; set; }

        public virtual Bas_Ritenute Bas_Ritenute { get; set; }

        public virtual Bas_SottoTipoFattura Bas_SottoTipoFattura { get; set; }

        public virtual Bas_Spese Bas_Spese { get; set; }

        public virtual Bas_StatoOrdine Bas_StatoOrdine { get; set; }

        public virtual Bas_TipoDDT Bas_TipoDDT { get; set; }

        public virtual Bas_Valute Bas_Valute { get; set; }

        public virtual Cliente Cliente { get; set; }

        public virtual IndirizzoCliente IndirizzoCliente { get; set; }

        public virtual IndirizzoCliente IndirizzoCliente1 { get; set; }

        /// <summary>
        /// Two references to the VAT table, beside the ids IdIvaSpese and IdIvaContributi; the
        /// names do not tell which id feeds which navigation.
        /// </summary>
        public virtual Iva Iva { get; set; }

        public virtual Iva Iva1 { get; set; }

        public virtual ICollection<MovimentoMagazzino> MovimentoMagazzino { get; set; }

        public virtual ICollection<Ordine> Ordine1 { get; set; }

        public virtual Ordine Ordine2 { get; set; }

        public virtual ICollection<Pagamento> Pagamento { get; set; }

        /// <summary>
        /// Three line collections because a ProdottoOrdine points at up to three documents, through
        /// idOrdine, IdDDT and IdFatturaDacconto.
        /// </summary>
        public virtual ICollection<ProdottoOrdine> ProdottoOrdine { get; set; }

        public virtual ICollection<ProdottoOrdine> ProdottoOrdine1 { get; set; }

        public virtual ICollection<ProdottoOrdine> ProdottoOrdine2 { get; set; }

        public virtual Vettore Vettore { get; set; }
    }
}

/*
 * Sales document line entity mapped to table ProdottoOrdine. A line can refer to up to three
 * documents, each through its own long id and Ordine navigation, which is why Ordine has three
 * ProdottoOrdine collections. idProdotto is nullable, so a line need not point at a catalogue
 * product and keeps its own nome, riferimento, ean and SiglaMisura columns.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;

namespace GestionaleSempliceDataModels
{
    /// <summary>
    /// A line of a sales document. idOrdine is the document; IdDDT the delivery note the line
    /// came from; IdFatturaDacconto the advance invoice it settles.
    /// </summary>
    [Table("ProdottoOrdine")]
    public class ProdottoOrdine
    {
        public ProdottoOrdine()
        {
            MovimentoMagazzino = new HashSet<MovimentoMagazzino>();
        }

        [Key]
        public int IdProdOrdine { get; set; }

        public long idOrdine { get; set; }

        public long? idProdotto { get; set; }

        [StringLength(4000)]
        public string nome { get; set; }

        [StringLength(50)]
        public string riferimento { get; set; }

        [StringLength(50)]
        public string ean { get; set; }

        public decimal? qta { get; set; }

        public decimal? prezzo { get; set; }

        public decimal? sconto { get; set; }

        public decimal? raee { get; set; }

        /// <summary>
        /// Both a rate value (iva) and an id (IdIva) are kept; they are separate columns and
        /// nothing here ties one to the other.
        /// </summary>
        public decimal? iva { get; set; }

        public decimal? detraibile { get; set; }

        public decimal? Imponibile { get; set; }

        public decimal? Lordo { get; set; }

        [StringLength(10)]
        public string SiglaMisura { get; set; }

        public int? IdIva { get; set; }

        public long? IdDDT { get; set; }

        public long? IdFatturaDacconto { get; set; }

        /// <summary>
        /// Holds another line's IdProdOrdine; it has no navigation here.
        /// </summary>
        public int? IdProdOrdineCollegato { get; set; }

        /// <summary>
        /// Not nullable, so a line created in code has type 0 until it is set.
        /// </summary>
        public short IdTipologiaRow { get; set; }

        public short? NumeroRiga { get; set; }

        [StringLength(50)]
        public string lotto { get; set; }

        public DateTime? scadenza { get; set; }

        public byte FlgRitAcconto { get; set; }

        public virtual Dat_ProdottiImpegnati Dat_ProdottiImpegnati { get; set; }

        public virtual ICollection<MovimentoMagazzino> MovimentoMagazzino { get; set; }

        public virtual Ordine Ordine { get; set; }

        public virtual Ordine Ordine1 { get; set; }

        public virtual Ordine Ordine2 { get; set; }
    }
}

/*
 * Entity Framework entity mapped to the FatturaAcquisto table, with number, date, amounts and
 * links to Fornitore, IndirizzoFornitore, Bas_NumerazioneDocumenti and collections of
 * MovimentoMagazzino, Pagamento and ProdottoFatturaAcquisto rows. The constructor creates each
 * collection as an empty HashSet, so none is null on a new instance and children can be added
 * before saving.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;
using System.Data.Entity.Spatial;

namespace GestionaleSempliceDataModels
{
    /// <summary>
    /// [Table] fixes the singular table name, overriding the pluralizing naming convention of
    /// Entity Framework 6.
    /// </summary>
    [Table("FatturaAcquisto")]
    public class FatturaAcquisto
    {
        public FatturaAcquisto()
        {
            FatturaAcquisto1 = new HashSet<FatturaAcquisto>();
            MovimentoMagazzino = new HashSet<MovimentoMagazzino>();
            Pagamento = new HashSet<Pagamento>();
            ProdottoFatturaAcquisto = new HashSet<ProdottoFatturaAcquisto>();
        }

        [Key]
        public long idFatturaAcquisto { get; set; }

        [Required]
        [StringLength(50)]
        public string numero { get; set; }

        /// <summary>
        /// Stored as a SQL date column, so any time part of the DateTime is dropped.
        /// </summary>
        [Column(TypeName = "date")]
        public DateTime? data { get; set; }

        [StringLength(30)]
        public string protocollo { get; set; }

        [Column(TypeName = "decimal")]
        public decimal? imponibile { get; set; }

        [Column(TypeName = "decimal")]
        public decimal? imposte { get; set; }

        [Column(TypeName = "decimal")]
        public decimal? totale { get; set; }

        public int? idFornitore { get; set; }

        public int? Progressivo { get; set; }

        /// <summary>
        /// Non-nullable, so a new instance starts at 0 unless set.
        /// </summary>
        public byte Tipologia { get; set; }

        public int? IdIndirizzoSpedizione { get; set; }

        [StringLength(4000)]
        public string Note { get; set; }

        public short? IdNumDoc { get; set; }

        [Column(TypeName = "decimal")]
        public decimal? ImportoDaSaldare { get; set; }

        [Column(TypeName = "decimal")]
        public decimal? ImportoSaldato { get; set; }

        public long? IdFattRelativa { get; set; }

        public virtual Bas_NumerazioneDocumenti Bas_NumerazioneDocumenti { get; set; }

        /// <summary>
        /// FatturaAcquisto1 and FatturaAcquisto2 both target this same class, giving the table a
        /// relationship with itself.
        /// </summary>
        public virtual ICollection<FatturaAcquisto> FatturaAcquisto1 { get; set; }

        public virtual FatturaAcquisto FatturaAcquisto2 { get; set; }

        public virtual Fornitore Fornitore { get; set; }

        public virtual IndirizzoFornitore IndirizzoFornitore { get; set; }

        public virtual ICollection<MovimentoMagazzino> MovimentoMagazzino { get; set; }

        public virtual ICollection<Pagamento> Pagamento { get; set; }

        public virtual ICollection<ProdottoFatturaAcquisto> ProdottoFatturaAcquisto { get; set; }
    }
}

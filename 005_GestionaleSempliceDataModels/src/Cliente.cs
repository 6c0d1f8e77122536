/*
 * Customer entity mapped to the Cliente table. It holds personal and company names, contact data,
 * an optional price list, payment and discount, country and birth place, and the customer's
 * attachments, actions, addresses, stock movements and Ordine rows. The constructor fills all five
 * collections with empty sets, so code can add to them on a new instance at once.
 */
namespace GestionaleSempliceDataModels
{
    using System;
    using System.Collections.Generic;
    using System.ComponentModel.DataAnnotations;
    using System.ComponentModel.DataAnnotations.Schema;
    using GestionaleSempliceDataModels;
    using System.Data.Entity;
    using System.Xml.Serialization;

    [Table("Cliente")]
    public class Cliente
    {
        
       public Cliente()
        {
            this.AllegatoCliente = new HashSet<AllegatoCliente>();
            this.Dat_Azioni = new HashSet<Dat_Azioni>();
            this.IndirizzoCliente = new HashSet<IndirizzoCliente>();
            this.MovimentoMagazzino = new HashSet<MovimentoMagazzino>();
            this.Ordine = new HashSet<Ordine>();
        
        }
    
        [Key]
        public int idCliente { get; set; }
        
        public Nullable<short> tipologia { get; set; }
        
        [StringLength(10)]
        public string titolo { get; set; }

        /// <summary>
        /// Has no StringLength, so no length check is applied here, unlike the other text fields.
        /// </summary>
        public string FECodIdentificativoDestinatario { get; set; }

        /// <summary>
        /// A non-nullable byte, so a new Cliente starts with 0 here until it is set.
        /// </summary>
        public byte FEFlgViaPec { get; set; }
        
        /// <summary>
        /// Nullable bool, so genere has three states: true, false and unset.
        /// </summary>
        public Nullable<bool> genere { get; set; }
        
        [StringLength(200)]
        public string nome { get; set; }
        
        [StringLength(200)]
        public string cognome { get; set; }
        
        [StringLength(200)]
        public string ragioneSociale { get; set; }
        
        public Nullable<System.DateTime> nascita { get; set; }
        
        [StringLength(31)]
        public string fax { get; set; }
        
        [StringLength(31)]
        public string CelRiferimento { get; set; }
        
        [StringLength(128)]
        public string email { get; set; }
        
        [StringLength(128)]
        public string pec { get; set; }
        
        [StringLength(256)]
        public string website { get; set; }
        
        /// <summary>
        /// Nullable short matching the short key of Bas_Listini, so a customer may have no price
        /// list.
        /// </summary>
        public Nullable<short> idListino { get; set; }
        
        public Nullable<int> idPagamento { get; set; }
        
        /// <summary>
        /// Optional discount kept in a column typed explicitly as decimal, and null when no
        /// discount is set.
        /// </summary>
        [Column(TypeName="decimal")]
        public Nullable<decimal> sconto { get; set; }
        
        [StringLength(512)]
        public string note { get; set; }
        
        /// <summary>
        /// A bool defaulting to false, so a newly built Cliente is inactive until attivo is set.
        /// </summary>
        public bool attivo { get; set; }
        
        /// <summary>
        /// Nullable short, the same type as the key of Bas_Nazioni, so the country may be left
        /// empty.
        /// </summary>
        public Nullable<short> IdNazione { get; set; }
        
        /// <summary>
        /// Nullable int, the same type as IDComune in Comune, so the birth place may be left empty.
        /// </summary>
        public Nullable<int> IdComuneNasc { get; set; }
        
        public virtual ICollection<AllegatoCliente> AllegatoCliente { get; set; }
        
        public virtual Bas_Listini Bas_Listini { get; set; }
        
        public virtual Bas_Nazioni Bas_Nazioni { get; set; }
        
        public virtual Comune Comune { get; set; }
        
        public virtual ICollection<Dat_Azioni> Dat_Azioni { get; set; }
        
        public virtual ICollection<IndirizzoCliente> IndirizzoCliente { get; set; }
        
        public virtual ICollection<MovimentoMagazzino> MovimentoMagazzino { get; set; }
        
        public virtual ICollection<Ordine> Ordine { get; set; }
    }
}

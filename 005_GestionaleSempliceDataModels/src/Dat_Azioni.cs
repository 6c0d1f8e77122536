/*
 * Entity for an action record: a required name and text, an optional subject, a type, action and
 * insertion dates, and optional customer, supplier and email account links. It holds the
 * attachments filed under the action.
 */
namespace GestionaleSempliceDataModels
{
    using System;
    using System.Collections.Generic;
    using System.ComponentModel.DataAnnotations;
    
    public partial class Dat_Azioni
    {
        public Dat_Azioni()
        {
            this.Dat_AllegatiAzione = new HashSet<Dat_AllegatiAzione>();
        }
        [Key]
        public int IdAzione { get; set; }
        [Required]
        [StringLength(150)]
        public string NomeAzione { get; set; }
        /// <summary>
        /// A byte, not nullable, matching the byte key of Bas_TipoAzioni, so every action has a
        /// type.
        /// </summary>
        public byte IdTipoAzione { get; set; }
        [Required]
        public string TestoAzione { get; set; }
        [StringLength(250)]
        public string OggettoAzione { get; set; }
        /// <summary>
        /// Both dates are non-nullable DateTime, so a new instance holds DateTime.MinValue until
        /// they are set.
        /// </summary>
        public System.DateTime DataAzione { get; set; }
        public System.DateTime DataIns { get; set; }
        /// <summary>
        /// Both links are nullable, so an action can refer to a customer, a supplier, both or
        /// neither.
        /// </summary>
        public Nullable<int> IdCliente { get; set; }
        public Nullable<int> IdFornitore { get; set; }
        [StringLength(50)]
        public string Cellulare { get; set; }
        [StringLength(150)]
        public string Email { get; set; }
        /// <summary>
        /// Nullable, so an action can be saved before it has a DataEvasione.
        /// </summary>
        public Nullable<System.DateTime> DataEvasione { get; set; }
        [StringLength(250)]
        public string DesEsitoAzione { get; set; }
        public Nullable<System.DateTime> DataPreCarico { get; set; }
        /// <summary>
        /// Nullable short matching the short key of Bas_AccountEmail, so an action may have no
        /// email account.
        /// </summary>
        public Nullable<short> IdAccountEmail { get; set; }
        public virtual Bas_AccountEmail Bas_AccountEmail { get; set; }
        public virtual Bas_TipoAzioni Bas_TipoAzioni { get; set; }
        public virtual Cliente Cliente { get; set; }
        public virtual ICollection<Dat_AllegatiAzione> Dat_AllegatiAzione { get; set; }
        public virtual Fornitore Fornitore { get; set; }
    }
}

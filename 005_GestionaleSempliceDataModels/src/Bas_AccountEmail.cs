/*
 * Entity for one email account setting: server, address, user, password, a default subject and
 * body text, and three optional flags. It also holds the Dat_Azioni rows that refer to the
 * account.
 */
namespace GestionaleSempliceDataModels
{
    using System;
    using System.Collections.Generic;
    using System.ComponentModel.DataAnnotations;
    
    public partial class Bas_AccountEmail
    {
        public Bas_AccountEmail()
        {
            // Starting with an empty set lets a new account take Dat_Azioni rows at once without a
            // null check.
            this.Dat_Azioni = new HashSet<Dat_Azioni>();
        }
        [Key]
        public short IdAccount { get; set; }
        [StringLength(50)]
        public string DesAccount { get; set; }
        [StringLength(50)]
        public string Server { get; set; }
        [StringLength(50)]
        public string Email { get; set; }
        [StringLength(50)]
        public string Utente { get; set; }
        [StringLength(50)]
        public string Pwd { get; set; }
        [StringLength(250)]
        public string Oggetto { get; set; }
        public string Testo { get; set; }
        /// <summary>
        /// These three flags are nullable bytes, so each has an unset state besides its numeric
        /// values, and readers must handle null.
        /// </summary>
        public Nullable<byte> FlgAbilitaInvio { get; set; }
        public Nullable<byte> FlgAbilitaSSL { get; set; }
        public Nullable<byte> FlgRiceviCopia { get; set; }
        public virtual ICollection<Dat_Azioni> Dat_Azioni { get; set; }
    }
}

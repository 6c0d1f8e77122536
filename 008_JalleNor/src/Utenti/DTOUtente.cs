/*
 * User record as plain properties. Active state appears twice, as a byte flag and as a string, and
 * IsValid defaults to false.
 */
using System;

namespace JalleNor.Utenti
{
    public class DTOUtente
    {
        #region variabili

        public Int16 IdUtente { get; set; }
        public string Utente { get; set; }
        public string Password { get; set; }
        public byte FlgAttivo { get; set; }
        public string Attivo { get; set; }
        public bool IsValid { get; set; }

        #endregion
    }
}

/*
 * User manager that keeps usernames unique when users are added or updated, and checks login
 * credentials against active users only.
 */
using AutoMapper;
using GestionaleSempliceDataModels.DBCoreUtenti;
using GestionaleSempliceDataModels.Service;
using JalleNor;
using JalleNor.Utenti;
using ServiceManager;
using System;
using System.Linq;

namespace GSBLL.Utenti
{
    public class BLLDatUtenti : BaseManager<DTOUtente, Dat_Utenti, SrvDatUtenti>
    {
        
        /// <summary>
        /// Throws if any stored user already has this username, before anything is written.
        /// </summary>
        public override DTOUtente Add(DTOUtente t)
        {
            if (_service.Find(f => f.Utente == t.Utente) != null)
            {
                throw new Exception("###Attenzione, username già presente");
            }
            return base.Add(t);
        }

        public override DTOUtente Update(DTOUtente t, long key)
        {
            // The match excludes the row whose IdUtente equals t.IdUtente, not key, so a user
            // keeping their own name passes.
            if (_service.Find(f => f.Utente == t.Utente && t.IdUtente!=f.IdUtente) != null)
            {
                throw new Exception("###Attenzione, username già presente");
            }
            return base.Update(t, key);
        }

        public DTOUtente ValidateUser(DTOUtente ute) {
           
            // Requires the username and password to match exactly and FlgAttivo to be 1. Only
            // IsValid on the given object changes, and that same object is returned.
            var retUte = FindAll(f => f.Utente == ute.Utente && f.Password == ute.Password && f.FlgAttivo == 1).FirstOrDefault();
            if (retUte == null) { ute.IsValid = false; } else { ute.IsValid = true; }
            return ute;
        }
    }
}

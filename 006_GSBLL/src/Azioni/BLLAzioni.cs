/*
 * Business layer for scheduled actions. It reads actions and their attachments through a
 * RepoAzioni instance that it owns, and copies each repository row field by field into AzioneSend,
 * AzioneAllegato or AzioneLista objects. Status changes are passed on to the repository. The
 * repository is created in the constructor and released only through the explicit
 * IDisposable.Dispose. After that, every method dereferences a null field.
 */
using GestionaleSempliceDataModels;
using GestionaleSempliceDataModels.Azioni;
using JalleNor.Azioni;
using System;
using System.Collections.Generic;

namespace GSBLL.Azioni
{
    public class BLLAzioni : IDisposable
    {
        /// <summary>
        /// Created by the constructor and set to null by Dispose.
        /// </summary>
        private RepoAzioni _repoAzioni = null;
        public BLLAzioni()
        {
            this._repoAzioni = new RepoAzioni();
        }

        /// <summary>
        /// Copies ten fields by hand rather than through AutoMapper. If getAzione returns null,
        /// reading az.IdAzione throws NullReferenceException, which reaches the caller.
        /// </summary>
        public AzioneSend getAzionebyid(int id)
        {
            try
            {
                var res = new AzioneSend();
                var az = this._repoAzioni.getAzione(id);
                res.IdAzione = az.IdAzione;
                res.DesEsitoAzione = az.DesEsitoAzione;
                res.TestoAzione = az.TestoAzione;
                res.OggettoAzione = az.OggettoAzione;
                res.Cellulare = az.Cellulare;
                res.Email = az.Email;
                res.IdTipoAzione = az.IdTipoAzione;
                res.DataAzione = az.DataAzione;
                res.DataPreCarico = az.DataPreCarico;
                res.IdAccountEmail = az.IdAccountEmail;
                return res;

            }
            catch (Exception)
            {
                // A bare throw rethrows the same exception with its stack trace, so this catch
                // changes nothing.
                throw;
            }
        }
        /// <summary>
        /// Copies only IdAllegato and Percorso. If there are no attachments, the result is an empty
        /// list, not null.
        /// </summary>
        public ICollection<AzioneAllegato> getAllegatiAzione(int idAzione)
        {
            try
            {
                var allegati = new List<AzioneAllegato>();
                foreach (var allegato in this._repoAzioni.getAllegati(idAzione))
                {
                    allegati.Add(new AzioneAllegato()
                    {
                        IdAllegato = allegato.IdAllegato,
                        Percorso = allegato.Percorso
                    });
                }
                return allegati;

            }
            catch (Exception)
            {
                throw;
            }
        }
        /// <summary>
        /// Copies the same ten fields as getAzionebyid for each action of the given type that the
        /// repository returns.
        /// </summary>
        public ICollection<AzioneSend> getAzioniOdierneDaEseguire(byte idtipoazione)
        {
            try
            {

                var elenco = new List<AzioneSend>();
                foreach (var az in this._repoAzioni.getAzioniOdierneDaEseguire(idtipoazione))
                {
                    var azione = new AzioneSend();
                    azione.DataPreCarico = az.DataPreCarico;
                    azione.IdAzione = az.IdAzione;
                    azione.DesEsitoAzione = az.DesEsitoAzione;
                    azione.TestoAzione = az.TestoAzione;
                    azione.OggettoAzione = az.OggettoAzione;
                    azione.Cellulare = az.Cellulare;
                    azione.Email = az.Email;
                    azione.IdTipoAzione = az.IdTipoAzione;
                    azione.DataAzione = az.DataAzione;
                    azione.IdAccountEmail = az.IdAccountEmail;

                    elenco.Add(azione);
                }
                return elenco;

            }
            catch (Exception)
            {
                throw;
            }
        }
        public ICollection<AzioneLista> ListaAzioniPaging(int Pagina, int PageSize, string orderby, string filtro, DateTime? dataAzioneDal, DateTime? dataAzioneAl
                                                        , int Evase, int? idtipoazione)
        {
            try
            {
                // Only the empty string is replaced by the default "o.dataAzione". A null orderby
                // is passed on unchanged.
                if (orderby == "") { orderby = "o.dataAzione"; }
                var res = new List<AzioneLista>();
                foreach (var az in this._repoAzioni.ListaAzioniPaging(Pagina, PageSize, orderby, filtro, dataAzioneDal, dataAzioneAl, Evase, idtipoazione))
                {
                    // TotalHits is copied from each row exactly as the repository supplies it.
                    res.Add(new AzioneLista
                    {
                        IdAzione = az.IdAzione,
                        DesEsitoAzione = az.DesEsitoAzione,
                        TestoAzione = az.TestoAzione,
                        OggettoAzione = az.OggettoAzione,
                        Cellulare = az.Cellulare,
                        Email = az.Email,
                        Destinatario = az.Destinatario,
                        IdTipoAzione = az.IdTipoAzione,
                        DataAzione = az.DataAzione,
                        TotalHits = az.TotalHits,
                        IdCliente = az.IdCliente,
                        IdFornitore = az.IdFornitore,
                        TipoDestinatario = az.TipoDestinatario,
                        NomeAzione = az.NomeAzione,
                        DataEvasione=az.DataEvasione,
                        DesTipoAzione=az.DesTipoAzione,
                        DataPreCarico=az.DataPreCarico
                    });
                }
                return res;

            }
            catch (Exception)
            {
                throw;
            }
        }
        /// <summary>
        /// Repository exceptions reach the caller.
        /// </summary>
        public void validaAzioni(int idazione, string esito) {
            try
            {
                _repoAzioni.validaInvio(idazione, esito);
            }
            catch (Exception)
            {
                throw;
            }
        }
        /// <summary>
        /// Any exception is caught and dropped, so the caller can't tell whether the error was
        /// recorded.
        /// </summary>
        public void RegistraErroreAzioni(int idazione,string esito)
        {
            try
            {
                 _repoAzioni.RegistraErroreAzioni(idazione, esito);
            }
            catch (Exception)
            {
            }
        }
        /// <summary>
        /// Like RegistraErroreAzioni, this swallows every exception from the repository.
        /// </summary>
        public void PresaInCarico(int idazione)
        {
            try
            {
                _repoAzioni.PresaInCarico(idazione);
            }
            catch (Exception)
            {
            }
        }
        /// <summary>
        /// Unlike the two methods above, this one lets failures reach the caller.
        /// </summary>
        public void Delete(int id)
        {
            try
            {
                _repoAzioni.Delete(id);
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Explicit implementation, so it is reached only through an IDisposable reference such as
        /// a using statement. Setting the field to null makes a second call do nothing.
        /// </summary>
        void IDisposable.Dispose()
        {
            if (this._repoAzioni != null)
            {
                this._repoAzioni.Dispose();
                this._repoAzioni = null;
            }
        }
    }
}

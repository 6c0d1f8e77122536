/*
 * Builds client pick-lists and looks up client addresses from a GSDataModel context that the
 * constructor opens and Dispose releases. Client lists are plain LINQ queries that run again on
 * every read, and a blank entry with key 0 is put at the top. getClienteStartWith filters that
 * same list in memory, so each call still queries the database. Both address methods call the
 * Sel_IndirizziClientiDocumenti procedure and pass 0 for the parameters they do not filter on.
 * After Dispose, _db is null, so any further call throws NullReferenceException.
 */
using GestionaleSempliceDataModels.PrivateModels;
using System;
using System.Collections.Generic;
using MySql.Data.MySqlClient;
using System.Linq;


namespace GestionaleSempliceDataModels
{
    public class RepoClienti : IDisposable
    {
        private GSDataModel _db;
        public RepoClienti()
        {
            _db = new GSDataModel();
        }
        public void Dispose()
        {
            if (_db != null)
            {
                _db.Dispose();
                _db = null;
            }
        }


        /// <summary>
        /// Only active clients are read, sorted by ragioneSociale, then cognome, then nome. The
        /// display text joins the three name fields and the id, then trims the ends. For example,
        /// an empty ragioneSociale with "Bianchi", "Mario" and id 12 gives " Bianchi Mario - 12",
        /// which is trimmed to "Bianchi Mario - 12".
        /// </summary>
        public List<KeyValuePairInt> ListaClienti
        {
            get
            {

                List<KeyValuePairInt> ltClienti = _db.Cliente.Where(p => p.attivo == true)
                                                                .OrderBy(p => p.ragioneSociale).ThenBy(p => p.cognome).ThenBy(p => p.nome)
                                                                .Select(p => new KeyValuePairInt()
                                                                {
                                                                    Key = p.idCliente,
                                                                    Value = (p.ragioneSociale + " " + p.cognome + " " + p.nome + " - " + p.idCliente.ToString()).Trim()
                                                                }).ToList();

                // The blank Key 0 entry is inserted after sorting, so it always stays at index 0
                // as the "no selection" item.
                ltClienti.Insert(0, new KeyValuePairInt() { Key = 0, Value = "" });

                return ltClienti;
            }
        }

        /// <summary>
        /// Matching is an ordinal-culture StartsWith on the whole display text. An empty val
        /// matches every entry, the blank one included. A null val makes StartsWith throw.
        /// </summary>
        public List<KeyValuePairInt> getClienteStartWith(string val)
        {
            return (ListaClienti.Where(p => p.Value.StartsWith(val))).ToList();
        }

        /// <summary>
        /// Unlike ListaClienti, this does not filter on attivo and adds no blank entry. An unknown
        /// id gives an empty list.
        /// </summary>
        public List<KeyValuePairInt> getClienteItem(int id)
        {
            return _db.Cliente.Where(p => p.idCliente == id)
                                .Select(p => new KeyValuePairInt()
                                {
                                    Key = p.idCliente,
                                    Value = (p.ragioneSociale + " " + p.cognome + " " + p.nome + " - " + p.idCliente.ToString()).Trim()
                                }).ToList();
        }

        /// <summary>
        /// idIndirizzo is fixed at 0, so the procedure is asked for addresses by client and address
        /// type.
        /// </summary>
        private List<IndirizziDocumenti> getIndirizziCliente(int idCliente, byte IdTipoIndirizzo)
        {
            int idIndirizzo = 0;

            return _db.Database.SqlQuery<IndirizziDocumenti>("CALL Sel_IndirizziClientiDocumenti(@idCliente,@idIndirizzo,@IdTipoIndirizzo) ",
                                                                new MySqlParameter("idCliente", idCliente),
                                                                new MySqlParameter("idIndirizzo", idIndirizzo),
                                                                new MySqlParameter("IdTipoIndirizzo", IdTipoIndirizzo)
                                                              )
                .ToList();
        }

        public List<KeyValuePair> ListaIndirizziClienti(int idCliente, byte IdTipoIndirizzo, bool space)
        {
            // The rows are filtered again in memory, keeping only those whose IdParent is the
            // requested client.
            List<KeyValuePair> ltIndirizzi = getIndirizziCliente(idCliente, IdTipoIndirizzo).Where(p => p.IdParent == idCliente)
                                                                                                .Select(p => new KeyValuePair() { Key = p.Key, Value = p.Value }).ToList();


            // When space is true, a blank Key 0 entry is put first so the list can show "no
            // address".
            if (space == true)
            {
                ltIndirizzi.Insert(0, new KeyValuePair() { Key = 0, Value = "" });
            }

            return ltIndirizzi;

        }


        /// <summary>
        /// Fetches one address by id, passing 0 for the client and the address type. FirstOrDefault
        /// returns the first row, or the default value when the procedure returns none.
        /// </summary>
        public IndirizziDocumenti getIndirizzo(long idIndirizzo)
        {
            int idCliente = 0;
            int tipoIndirizzi = 0;
            var param = new MySqlParameter[]
            {
                new MySqlParameter("idCliente", idCliente),
                new MySqlParameter("idIndirizzo", idIndirizzo),
                new MySqlParameter("IdTipoIndirizzo", tipoIndirizzi)
            };


            return _db.Database.SqlQuery<IndirizziDocumenti>("CALL Sel_IndirizziClientiDocumenti(@idCliente,@idIndirizzo,@IdTipoIndirizzo) ", param)
                .FirstOrDefault();
        }

    }
}

/*
 * Reads Comune rows through a per-instance GSDataModel and returns them as key/value pairs sorted
 * by Nome, either all of them or filtered by CAP, nation or province code. It can also return a
 * single Comune matched by ID, CAP or province code. Every list gets a blank Key 0 entry prepended
 * after sorting. No query here reuses an earlier result, so each call goes to the context.
 */
using GestionaleSempliceDataModels.PrivateModels;
using System;
using System.Collections.Generic;
using System.Linq;

namespace GestionaleSempliceDataModels
{
    public class RepoComuni : IDisposable
    {
        GSDataModel _db;

        /// <summary>
        /// Written by ListaComuni and cleared by ResetComuni, but the getter overwrites it without
        /// reading it first, so it only holds the last list loaded.
        /// </summary>
        private static List<KeyValuePair> stlistaComuni;

        public RepoComuni()
        {
            _db = new GSDataModel();
        }

        public void Dispose()
        {
            if (_db != null)
            {
                _db.Dispose();
                _db = null;                     // libero la risorsa per
            }
        }

        public static void ResetComuni()
        {
            stlistaComuni = null;
        }

        public List<KeyValuePair> ListaComuni
        {
            get
            {
                // Queries and replaces the shared field on every read; with two rows named A and B
                // the result is "", A, B, count 3.
                stlistaComuni = _db.Comune
                   .OrderBy(p => p.Nome)
                   .Select(p => new KeyValuePair()
                   {
                       Key = p.IDComune,
                       Value = p.Nome
                   }).ToList();
                stlistaComuni.Insert(0, new KeyValuePair() { Key = 0, Value = "" }); // aggiungo una stringa vuota come primo elemento.
                return stlistaComuni;
            }
        }

        public List<KeyValuePair> ListaComunibyCap(string cap)
        {
            System.Collections.Generic.List<KeyValuePair> lista = _db.Comune
                    .Where(p => p.CAP == cap)
                    .OrderBy(p => p.Nome)
                    .Select(p => new KeyValuePair()
                    {
                        Key = p.IDComune,
                        Value = p.Nome
                    }).ToList();
            lista.Insert(0, new KeyValuePair() { Key = 0, Value = "" }); // aggiungo una stringa vuota come primo elemento.
            return lista;
        }
        public List<KeyValuePair> ListaComunibyNazione(short idNazione)
        {
            System.Collections.Generic.List<KeyValuePair> lista = _db.Comune
                    .Where(p => p.idNazione == idNazione)
                    .OrderBy(p => p.Nome)
                    .Select(p => new KeyValuePair()
                    {
                        Key = p.IDComune,
                        Value = p.Nome + " CAP:" + p.CAP 
                    }).ToList();
            lista.Insert(0, new KeyValuePair() { Key = 0, Value = "" }); // aggiungo una stringa vuota come primo elemento.
            return lista;
        }
        public List<KeyValuePair> ListaComunibyProv(string sigla)
        {
            // Filters through the related Provincia's Sigla; an unknown code yields only the blank
            // entry.
            System.Collections.Generic.List<KeyValuePair> lista = _db.Comune
                    .Where(p => p.Provincia.Sigla == sigla)
                    .OrderBy(p => p.Nome)
                    .Select(p => new KeyValuePair()
                    {
                        Key = p.IDComune,
                        Value = p.Nome
                    }).ToList();
            lista.Insert(0, new KeyValuePair() { Key = 0, Value = "" }); // aggiungo una stringa vuota come primo elemento.
            return lista;
        }
        public Comune getComunebyID(int comuneID)
        {
            return _db.Comune.Where(p => p.IDComune == comuneID).FirstOrDefault();
        }
        public Comune getComunebyCap(string cap)
        {
            // Several rows can share a CAP, and ListaComunibyCap returns them all; this query has
            // no ordering and gives the first row yielded, or the default when none matches.
            return _db.Comune.Where(p => p.CAP == cap).FirstOrDefault();
        }
        public Comune getComunebyProv(string sigla)
        {
            return _db.Comune.Where(p => p.Provincia.Sigla == sigla).FirstOrDefault();
        }

    }
}

/*
 * Reads VAT rates and exposes them as two cached lists, one keyed by rate and one keyed by id,
 * each loaded once into a static field that all instances share until ResetIva clears both. The
 * public lists and the default-rate properties copy entries from these caches into new objects, so
 * callers never receive the cached entries themselves. EstraiIDIva is the one write path: it
 * returns the id for a rate and creates the row when none exists, using its own short-lived
 * context.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Linq.Expressions;

namespace GestionaleSempliceDataModels
{
    public class RepoIva : IDisposable
    {
        GSDataModel _db;

        public RepoIva()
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
        static List<GestionaleSempliceDataModels.PrivateModels.KeyValuePairDecimalPredefinito> stlistaRepoIva;
        static List<GestionaleSempliceDataModels.PrivateModels.KeyValuePairPredefinito> stlistaintidRepoIva;

        public static void ResetIva()
        {
            stlistaRepoIva = null;
            stlistaintidRepoIva = null;
        }
        private List<GestionaleSempliceDataModels.PrivateModels.KeyValuePairDecimalPredefinito> getstlistaRepoIva
        {
            get
            {
                if (stlistaRepoIva == null)
                {
                    stlistaRepoIva = _db.Iva.OrderBy(p => p.nome).
                        Select(p => new GestionaleSempliceDataModels.PrivateModels.KeyValuePairDecimalPredefinito { Key = p.tasso, Value = p.nome, predefinito = p.predefinito }).ToList();
                    // The blank entry uses key -1 rather than 0 because here the key is the rate,
                    // and 0 can be a real rate; it also has predefinito false, so the default
                    // lookups never pick it.
                    stlistaRepoIva.Insert(0, new GestionaleSempliceDataModels.PrivateModels.KeyValuePairDecimalPredefinito { Key = -1, Value = "", predefinito = false });
                }

                return stlistaRepoIva;
            }
        }
        private List<GestionaleSempliceDataModels.PrivateModels.KeyValuePairPredefinito> getstlistaRepoIvaID
        {
            get
            {
                if (stlistaintidRepoIva == null)
                {
                    stlistaintidRepoIva = _db.Iva.OrderBy(p => p.nome).
                        Select(p => new GestionaleSempliceDataModels.PrivateModels.KeyValuePairPredefinito { Key = p.idIva, Value = p.nome, predefinito = p.predefinito }).ToList();
                    stlistaintidRepoIva.Insert(0, new GestionaleSempliceDataModels.PrivateModels.KeyValuePairPredefinito { Key = -1, Value = "", predefinito = false });
                }

                return stlistaintidRepoIva;
            }
        }

        public List<GestionaleSempliceDataModels.PrivateModels.KeyValuePairDecimal> ListaIva
        {
            // Builds a new list on every call, so a caller's changes do not reach the shared
            // cache.
            get { return getstlistaRepoIva.Select(p => new GestionaleSempliceDataModels.PrivateModels.KeyValuePairDecimal { Key = p.Key, Value = p.Value }).ToList(); }
        }

        public List<GestionaleSempliceDataModels.PrivateModels.KeyValuePair> ListaIvaID
        {
            get { return getstlistaRepoIvaID.Select(p => new GestionaleSempliceDataModels.PrivateModels.KeyValuePair { Key = p.Key, Value = p.Value }).ToList(); }
        }

        public GestionaleSempliceDataModels.PrivateModels.KeyValuePairDecimal Predefinito
        {
            // Returns the first default rate in name order, or null when no row is marked as
            // default.
            get { return getstlistaRepoIva.Where(p => p.predefinito == true).Select(p => new GestionaleSempliceDataModels.PrivateModels.KeyValuePairDecimal { Key = p.Key, Value = p.Value }).FirstOrDefault(); }
        }

        public GestionaleSempliceDataModels.PrivateModels.KeyValuePair PredefinitoID
        {
            get { return getstlistaRepoIvaID.Where(p => p.predefinito == true).Select(p => new GestionaleSempliceDataModels.PrivateModels.KeyValuePair { Key = p.Key, Value = p.Value }).FirstOrDefault(); }
        }

        public Iva getIvaById(int idiva)
        {
            return _db.Iva.Where(p => p.idIva == idiva).FirstOrDefault();
        }
        
        public int EstraiIDIva(decimal tasso)
        {
            try
            {
                int idIva = 0;
                // A separate context is created and disposed here, so the insert is saved apart
                // from anything tracked by _db.
                using (GSDataModel _newDB = new GSDataModel())
                {
                    Iva iva = _newDB.Iva.Where(c => c.tasso == tasso).FirstOrDefault();
                    if (iva == null)
                    {
                        // For example, asking for 22 when no row has that rate adds a row named
                        // "Iva Ordinaria" with rate 22, saves it, and returns the idIva of the
                        // saved entity.
                        iva = new Iva { tasso = tasso, nome = "Iva Ordinaria" };
                        _newDB.Iva.Add(iva);
                        _newDB.SaveChanges();
                    }
                    idIva = iva.idIva;
                }
                return idIva;
            }
            catch (Exception)
            {
                throw;
            }
        }
    }
}

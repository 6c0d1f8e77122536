/*
 * Supplies two lists for selection, the VAT settlement partitions read from the database and a
 * range of years built in code. Each is cached in a static field that all instances share. Neither
 * list has a reset method here, so once loaded each one stays as first built for the life of the
 * process.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Linq.Expressions;

namespace GestionaleSempliceDataModels
{
    public class RepoLiquidazioneIVA : IDisposable
    {
        GSDataModel _db;
        
        public RepoLiquidazioneIVA()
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

        static List<GestionaleSempliceDataModels.PrivateModels.KeyValuePair> stlistaLiquidazioneIVA;
        public List<GestionaleSempliceDataModels.PrivateModels.KeyValuePair> ListaLiquidazioneIVA
        {
            get
            {
                if (stlistaLiquidazioneIVA == null)
                {
                    // No ordering is applied, so partitions come in whatever order the database
                    // returns them.
                    stlistaLiquidazioneIVA = _db.Bas_PartizioneLiquidazioneIVA.
                        Select(p => new GestionaleSempliceDataModels.PrivateModels.KeyValuePair { Key = p.IdPartLiqIva, Value = p.DesPartLiqIva }).ToList();
                    stlistaLiquidazioneIVA.Insert(0, new GestionaleSempliceDataModels.PrivateModels.KeyValuePair { Key = 0, Value = "" });
                }

                return stlistaLiquidazioneIVA;
            }
            
        }

        static List<GestionaleSempliceDataModels.PrivateModels.KeyValuePair> stlistaAnni;
        public List<GestionaleSempliceDataModels.PrivateModels.KeyValuePair> ListaAnni
        {
            get
            {
                if (stlistaAnni == null)
                {
                    stlistaAnni = new List<GestionaleSempliceDataModels.PrivateModels.KeyValuePair>();

                    // One entry per year, from 2014 through the year current at first access, with
                    // the year as both key and text; the blank key-0 entry is then put in front.
                    for (int y = 2014; y <= DateTime.Now.Year; y++)
                    {
                        stlistaAnni.Add(new GestionaleSempliceDataModels.PrivateModels.KeyValuePair { Key = y, Value = y.ToString() });
                    }

                    stlistaAnni.Insert(0, new GestionaleSempliceDataModels.PrivateModels.KeyValuePair { Key = 0, Value = "" });
                }

                return stlistaAnni;
            }

        }
    }
}

/*
 * Provides the billing-group list as key/value pairs, loaded once into a static field that all
 * instances share and kept until ResetGruppiFatturazione clears it.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Linq.Expressions;

namespace GestionaleSempliceDataModels
{
    public class RepoGruppiFatturazione : IDisposable
    {
        GSDataModel _db;

        public RepoGruppiFatturazione()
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
        /// Shared across instances; null means not loaded yet.
        /// </summary>
        static List<GestionaleSempliceDataModels.PrivateModels.KeyValuePair> stlistaGruppiFatturazione;

        public static void ResetGruppiFatturazione()
        {
            stlistaGruppiFatturazione = null;
        }

        public List<GestionaleSempliceDataModels.PrivateModels.KeyValuePair> ListaGruppiFatturazione
        {

            get
            {
                if (stlistaGruppiFatturazione == null)
                {
                    // Groups are sorted by description, and the blank entry with key 0 is then
                    // inserted ahead of them, so it always sits at index 0.
                    stlistaGruppiFatturazione = _db.Bas_GruppiFatturazione.OrderBy(p => p.DesGruppoFat).
                        Select(p => new GestionaleSempliceDataModels.PrivateModels.KeyValuePair { Key = p.IdGruppoFat, Value = p.DesGruppoFat }).ToList();
                    stlistaGruppiFatturazione.Insert(0, new GestionaleSempliceDataModels.PrivateModels.KeyValuePair { Key = 0, Value = "" });
                }

                return stlistaGruppiFatturazione;
            }
               
        }
    }
}

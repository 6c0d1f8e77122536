/*
 * Reads currencies through a GSDataModel context that each instance creates and releases on
 * Dispose, as key/value pairs for selection lists, by id, or as the flagged default.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using GestionaleSempliceDataModels.PrivateModels;

namespace GestionaleSempliceDataModels
{
    public class RepoValute : IDisposable
    {
		private GSDataModel _db;
		public RepoValute() {
			_db = new GSDataModel();
		}

		public void Dispose() {
            if (_db != null) {
                _db.Dispose();
                // Clearing the field makes a second Dispose call do nothing.
                _db = null;
            }
        }

        public List<KeyValuePair> getListaValute {
			get { 
				var list = _db.Bas_Valute.OrderBy( p => p.Simbolo ).Select( p => new KeyValuePair { 
                            Key = p.IdValuta,
                            Value = p.Simbolo + " " + p.Descrizione
                         } ).ToList();
				// A blank entry with key 0 goes first, so three currencies give four items.
				list.Insert(0, new KeyValuePair{ Key = 0, Value = "" });
				return list; 
			}
		}

        public Bas_Valute getValutaById(int id) {
            // Yields null when no currency has this id.
            return _db.Bas_Valute.Where( p => p.IdValuta == id ).FirstOrDefault();
        }

        public KeyValuePair Predefinito {
            get { 
                // With no flagged row this yields the type's default; with several, only the first
                // one the query returns.
                return _db.Bas_Valute.Where( p => p.FlgPredefinito == true ).Select( p => new KeyValuePair {
                            Key = p.IdValuta,
                            Value = p.Simbolo + " " + p.Descrizione
                        } ).FirstOrDefault();
            }
        }
    }
}

/*
 * Property bag for a replacement car record. It links an order, a car and a contract to pickup and
 * delivery dates and places, and IdOrdine has the same long type as DTOOrdine.idOrdine.
 */
using System;

namespace JalleNor.Braretia
{
    /// <summary>
    /// Rappresenta il modello dati di una auto sostitutiva 
    /// </summary>
    public class AutoSostitutive
    {
        public int IdAutoSostitutiva { get; set; }
        public long IdOrdine { get; set; }
        public long IdAuto { get; set; }
        public int IdCarWeb { get; set; }
        public string DesAuto { get; set; }
        public string PrgContratto { get; set; }
        /// <summary>
        /// Both dates are non-nullable, so unset ones read as DateTime.MinValue.
        /// </summary>
        public DateTime DataRitiro { get; set; }
        public DateTime DataConsegna { get; set; }
        public string DesPlaceRitiro { get; set; }
        /// <summary>
        /// Only the delivery place has a numeric id, and the pickup place is kept as text alone.
        /// </summary>
        public Int16 IdPlaceConsegna { get; set; }
        public string DesPlaceConsegna { get; set; }
        public string Targa { get; set; }
        public int IdBusy { get; set; }
    }
}

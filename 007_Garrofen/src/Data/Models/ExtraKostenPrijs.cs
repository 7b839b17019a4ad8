/*
 * Entity for a dated price of an extra cost item. ExtraKosten.ActuelePrijs uses VanafDatum and
 * Prijs to choose the price currently in force.
 */
using System;
using Garrofen.Data.Interfaces;

namespace Garrofen.Data.Models
{
    public class ExtraKostenPrijs : IBusinessEntity
    {
        public int ID { get; set; }
        public int ExtraKosten { get; set; }
        public System.DateTime VanafDatum { get; set; }
        public Nullable<System.DateTime> TotDatum { get; set; }

        public bool TakePriceIfIntersects { get; set; }

        public decimal Prijs { get; set; }
    
        public virtual ExtraKosten ExtraKosten1 { get; set; }
    }
}

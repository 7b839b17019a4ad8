/*
 * Entity for a date span from Vanaf through TotEnMet with the same price fields as KortingJaar
 * plus a period price and a percentage; KortingJaar holds the parent ID and KortingJaar1 its
 * navigation.
 */
using Garrofen.Data.Interfaces;
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Data.Models
{
    public class Kortingperiode : IBusinessEntity
    {
        /// <summary>
        /// Actie starts as an empty list on new instances.
        /// </summary>
        public Kortingperiode()
        {
            this.Actie = new List<Actie>();
        }

        public int ID { get; set; }
        public DateTime Vanaf { get; set; }
        public DateTime TotEnMet { get; set; }
        public decimal? Dagprijs { get; set; }
        public decimal? Kortweekendprijs { get; set; }
        public decimal? Weekendprijs { get; set; }
        public decimal? Midweekprijs { get; set; }
        public decimal? Weekprijs { get; set; }
        public decimal? Prijs1 { get; set; }
        public decimal? Prijs2 { get; set; }
        public decimal? Prijs3 { get; set; }
        public decimal? Prijs4 { get; set; }
        public decimal? PeriodePrijs { get; set; }
        public decimal Percentage { get; set; }
        public int Regelnummer { get; set; }
        public int KortingJaar { get; set; }

        

        public int? BoekbaarPerioden { get; set; }
        public int? Aankomstdagen { get; set; }

        public int? Minimumnachten { get; set; }
        public string Naam { get; set; }
        public bool NietInbegrepen { get; set; }

        [IgnoreDataMember]
        public virtual ICollection<Actie> Actie { get; set; }
        [IgnoreDataMember]
        public virtual KortingJaar KortingJaar1 { get; set; }

        /// <summary>
        /// The hash depends only on Vanaf, so periods starting on the same date share a hash, and
        /// changing Vanaf on an instance already inside a HashSet or dictionary leaves it under its
        /// old bucket.
        /// </summary>
        public override int GetHashCode()
        {
            return Vanaf.GetHashCode();
        }
    }
}

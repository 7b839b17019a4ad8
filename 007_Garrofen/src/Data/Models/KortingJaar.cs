/*
 * Entity holding one year's prices for an accommodation in nine nullable price fields, with its
 * Kortingperiode rows as a child list.
 */
using Garrofen.Data.Interfaces;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Data.Models
{
    public class KortingJaar : IBusinessEntity
    {
        /// <summary>
        /// The period list starts empty, so rows can be added to a new year before saving.
        /// </summary>
        public KortingJaar()
        {
            this.Kortingperiode = new List<Kortingperiode>();
        }
        
        public int ID { get; set; }
        public int Jaar { get; set; }
        public int? AccommodatieID { get; set; }
        public decimal? Dagprijs { get; set; }
        public decimal? Kortweekendprijs { get; set; }
        public decimal? Weekendprijs { get; set; }
        public decimal? Midweekprijs { get; set; }
        public decimal? Weekprijs { get; set; }
        public decimal? Prijs1 { get; set; }
        public decimal? Prijs2 { get; set; }
        public decimal? Prijs3 { get; set; }
        public decimal? Prijs4 { get; set; }
        public bool VoorKortingen { get; set; }
        /// <summary>
        /// Left out of serialization, unlike the period list below it.
        /// </summary>
        [IgnoreDataMember]
        public virtual Accommodatie Accommodatie { get; set; }
        public virtual IList<Kortingperiode> Kortingperiode { get; set; }
    }
}

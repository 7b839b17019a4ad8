/*
 * Entity for a percentage rate that can switch to a new percentage from a given date.
 * GeldigPercentage picks which percentage applies, and the collections list the rows of other
 * entities that point at this rate.
 */
using Garrofen.Data.Interfaces;
using System;
using System.Collections.Generic;

namespace Garrofen.Data.Models
{
    public class BtwPercentage : IBusinessEntity
    {
        public BtwPercentage()
        {
            this.ExtraKostens = new List<ExtraKosten>();
            this.Instellings = new List<Instelling>();
            this.Instellings1 = new List<Instelling>();
            this.ReserveringRegels = new List<ReserveringRegel>();
        }

        public int ID { get; set; }
        public string Omschrijving { get; set; }
        public decimal PercentageHuidig { get; set; }
        public Nullable<System.DateTime> Vanaf { get; set; }
        public Nullable<decimal> PercentageVanaf { get; set; }
        public Nullable<int> Grootboekrekening { get; set; }
    
        public virtual ICollection<ExtraKosten> ExtraKostens { get; set; }
        /// <summary>
        /// These two collections match the two separate BtwPercentage references on Instelling.
        /// </summary>
        public virtual ICollection<Instelling> Instellings { get; set; }
        public virtual ICollection<Instelling> Instellings1 { get; set; }
        public virtual ICollection<ReserveringRegel> ReserveringRegels { get; set; }
        public virtual ICollection<InformationalReservationLine> InformationalReservationLines { get; set; }

        /// <summary>
        /// Returns PercentageVanaf once datum has reached Vanaf and PercentageVanaf is positive,
        /// and PercentageHuidig otherwise. For example, with Huidig 9 and PercentageVanaf 21, a
        /// datum before Vanaf gives 9 and one on or after gives 21. A null Vanaf is read as
        /// DateTime.MaxValue, so for any earlier datum the new rate is not used. A null or zero
        /// PercentageVanaf always yields PercentageHuidig.
        /// </summary>
        public decimal GeldigPercentage(DateTime datum)
        {
            if (PercentageVanaf.GetValueOrDefault() > 0)
            {
                if (Vanaf.GetValueOrDefault(DateTime.MaxValue) <= datum)
                {
                    return PercentageVanaf.Value;
                }
            }
            return PercentageHuidig;
        }

        /// <summary>
        /// IDs of the low, high and other (margin) rate rows, as SnelStart numbers them (Laag 1, Hoog 2, Overig 3).
        /// </summary>
        public const int Low = 1, High = 2, Marge = 3;

        public override string ToString()
        {
            return Omschrijving;
        }
    }
}

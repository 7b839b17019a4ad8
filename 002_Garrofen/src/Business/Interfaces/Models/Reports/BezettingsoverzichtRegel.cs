/*
 * One row of the occupancy overview for a single Datum. It counts occupied, arriving and departing
 * accommodations, each also in a NonBlock variant, and guests by age group for arrivals,
 * departures and those present. It has no logic; the code that fills it must keep the counts and
 * the percentage consistent.
 */
using System;

namespace Garrofen.Business.Interfaces.Models.Reports
{
    public class BezettingsoverzichtRegel
    {
        public DateTime Datum { get; set; }

        public int AantalAccommodatiesBezet { get; set; }

        /// <summary>
        /// Kept apart from AantalAccommodatiesBezet so the two counts can differ per row.
        /// </summary>
        public int AantalAccommodatiesBezetNonBlock { get; set; }

        /// <summary>
        /// This type does not derive the percentage from the counts; it holds whatever value is
        /// assigned.
        /// </summary>
        public decimal PercentageAccommodatiesBezet { get; set; }

        public int AankomstAccommodaties { get; set; }

        public int AankomstAccommodatiesNonBlock { get; set; }

        public int AankomstBaby { get; set; }

        public int AankomstKind { get; set; }

        public int AankomstVolwassen { get; set; }

        public int AankomstSenior { get; set; }

        public int AankomstJongeren { get; set; }

        public int VertrekAccommodaties { get; set; }

        public int VertrekAccommodatiesNonBlock { get; set; }

        public int VertrekBaby { get; set; }

        public int VertrekKind { get; set; }

        public int VertrekJongeren { get; set; }

        public int VertrekVolwassen { get; set; }

        public int VertrekSenior { get; set; }

        /// <summary>
        /// The Aanwezig counts are stored separately, not computed from arrivals and departures
        /// here.
        /// </summary>
        public int AanwezigBaby { get; set; }

        public int AanwezigKind { get; set; }

        public int AanwezigJongeren { get; set; }

        public int AanwezigVolwassen { get; set; }

        public int AanwezigSenior { get; set; }
    }
}

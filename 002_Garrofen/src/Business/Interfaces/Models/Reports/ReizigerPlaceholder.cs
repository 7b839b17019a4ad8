/*
 * Report copy of one traveller: name, birth details, stay dates, address and contact data,
 * country, gender, vehicle and ID card details, and an optional link to an accommodation.
 */
using System;

namespace Garrofen.Business.Interfaces.Models.Reports
{
    public class ReizigerPlaceholder
    {
        public string Naam { get; set; }
        public int Geboortejaar { get; set; }
        /// <summary>
        /// Geboortejaar, Geboortedatum and Leeftijd are set independently; nothing here derives one
        /// from another.
        /// </summary>
        public DateTime? Geboortedatum { get; set; }
        /// <summary>
        /// Aankomst and Vertrek are nullable and have no link to StayIsDifferentThanBaseStay, which
        /// callers must set themselves.
        /// </summary>
        public DateTime? Aankomst { get; set; }
        public DateTime? Vertrek { get; set; }
        public int Leeftijd { get; set; }
        public string Adres { get; set; }
        public string Postcode { get; set; }
        public string Woonplaats { get; set; }
        public string Telefoon { get; set; }
        public string Land { get; set; }
        public int LandId { get; set; }
        public string Landcode { get; set; }
        public string LandcodeTweeLetterig { get; set; }
        public bool StayIsDifferentThanBaseStay { get; set; }
        public string Kenteken { get; set; }
        public string IDKaart { get; set; }
        public string Email { get; set; }
        public int? Accommodatie { get; set; }
        public AccommodatiePlaceholder AccommodatiePlaceholder { get; set; }
        public Garrofen.Data.Models.Geslacht Geslacht { get; set; }
        public Garrofen.Data.Models.IdKaartType? IdKaartType { get; set; }
        public DateTime? IdKaartDatum { get; set; }
    }
}

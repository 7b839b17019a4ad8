/*
 * Serializable person travelling on a reservation, with contact details, an identity document, a
 * country, and an optional stay period and accommodation of their own. Two enums supply the gender
 * and the ID document type.
 */
using System;
using System.Runtime.Serialization;

namespace Garrofen.OTA.Classes.Definitions
{
    [DataContract]
    public class Traveler
    {
        [DataMember]
        public string Name { get; set; }

        [DataMember]
        public DateTime? BirthDate { get; set; }

        /// <summary>
        /// An unset Gender reads as Unknown, value 0.
        /// </summary>
        [DataMember]
        public Gender Gender { get; set; }

        [DataMember]
        public string Email { get; set; }

        [DataMember]
        public string Phone { get; set; }

        [DataMember]
        public string Address { get; set; }

        [DataMember]
        public string Zipcode { get; set; }

        [DataMember]
        public string City { get; set; }

        [DataMember]
        public string LicencePlate { get; set; }

        [DataMember]
        public string IdCard { get; set; }

        [DataMember]
        public DateTime? IdCardExpiryDate { get; set; }

        /// <summary>
        /// An unset IdCardType reads as IdCard, value 0, so a missing type cannot be told apart
        /// from an ID card.
        /// </summary>
        [DataMember]
        public IdCardType IdCardType { get; set; }

        /// <summary>
        /// CountryId and AccommodationId are nullable numbers, and the matching records are not
        /// part of this class.
        /// </summary>
        [DataMember]
        public int? CountryId { get; set; }

        [DataMember]
        public int? AccommodationId { get; set; }

        /// <summary>
        /// Nullable per-traveler dates, separate from the reservation's required Arrival and
        /// Departure.
        /// </summary>
        [DataMember]
        public DateTime? Arrival { get; set; }

        [DataMember]
        public DateTime? Departure { get; set; }

        [DataMember]
        public int ID { get; set; }

        [DataMember]
        public int ReservationId { get; set; }
    }

    public enum Gender
    {
        Unknown = 0,
        Female = 1,
        Male = 2
    }

    public enum IdCardType
    {
        IdCard = 0,
        Passport = 1,
        Other = 2,
        DriversLicense = 3,
        ResidencePermit = 4
    }
}

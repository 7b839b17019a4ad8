/*
 * Data-contract shape for one traveler on a reservation, extending Customer with birth date,
 * licence plate, accommodation, gender, identity card details and a stay period of its own.
 */
using Garrofen.Data.Models;
using System;
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    [Serializable]
    [DataContract]
    public class Traveler : Customer
    {
        [DataMember]
        public DateTime? BirthDate { get; set; }
        [DataMember]
        public string LicencePlate { get; set; }
        [DataMember]
        public int? AccommodationId { get; set; }
        [DataMember]
        public Gender Gender { get; set; }
        [DataMember]
        public string IdCardNumber { get; set; }
        [DataMember]
        public DateTime? IdCardDate { get; set; }
        [DataMember]
        public IdCardType IdCardType { get; set; }
        /// <summary>
        /// Nullable, so a traveler can carry no dates of their own; nothing here ties them to the
        /// reservation's dates.
        /// </summary>
        [DataMember]
        public DateTime? Arrival { get; set; }
        [DataMember]
        public DateTime? Departure { get; set; }
    }
}

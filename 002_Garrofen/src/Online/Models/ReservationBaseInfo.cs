/*
 * Summarises a reservation for serialisation. It is marked as a DataContract, so a data contract
 * serializer writes only the DataMember properties. The five unmarked ids (CustomerId, InvoiceId,
 * ParkID, AccommodationId, GroepId) are usable in memory but left out of the output.
 */
namespace Garrofen.Online.Models
{
    using System;
    using System.Collections.Generic;
    using System.Runtime.Serialization;

    [DataContract]
    public class ReservationBaseInfo
    {
        [DataMember]
        public int ReservationNumber { get; set; }

        [DataMember]
        public DateTime ArrivalDate { get; set; }

        [DataMember]
        public DateTime DepartureDate { get; set; }

        [DataMember]
        public string ReservationGuid { get; set; }

        public int CustomerId { get; set; }
        public int? InvoiceId { get; set; }

        [DataMember]
        public string ParkKey { get; set; }

        [DataMember]
        public string Logo { get; set; }
        public int? ParkID { get; set; }

        [DataMember]
        public string CustomerName { get; set; }

        /// <summary>
        /// Paired with AccommodationImageWebp, as Logo is with LogoWebp, so each image is sent in
        /// both forms.
        /// </summary>
        [DataMember]
        public string AccommodationImage { get; set; }

        [DataMember]
        public string AccommodationImageWebp { get; set; }
        public int? AccommodationId { get; set; }
        public int? GroepId { get; set; }

        /// <summary>
        /// A plain value set by the caller; nothing here calculates it from ArrivalDate.
        /// </summary>
        [DataMember]
        public int DaysToGo { get; set; }

        [DataMember]
        public int NumberOfPersons { get; set; }

        [DataMember]
        public string Description { get; set; }

        [DataMember]
        public string InternalAccommodationName { get; set; }

        [DataMember]
        public string LogoWebp { get; set; }

        [DataMember]
        public string ImageUrlPrefix { get; set; }
        /// <summary>
        /// Not initialised, so it stays null until assigned and is then serialised as null.
        /// </summary>
        [DataMember]
        public List<int> ImageIds { get; set; }
    }
}

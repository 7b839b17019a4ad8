/*
 * Serializable price record for one stay between an arrival and a departure date, for a park,
 * accommodation, group or arrangement. It carries separate prices for each occupancy and for each
 * kind of extra guest.
 */
using System;
using System.Runtime.Serialization;

namespace Garrofen.OTA.Classes.Definitions
{
    [DataContract]
    public class BookingPrice
    {
        [DataMember]
        public int ID { get; set; }

        [DataMember]
        public DateTime? DatumtijdLaatstGewijzigd { get; set; }

        [DataMember]
        public int? ParkID { get; set; }

        [DataMember]
        public int? ExternID { get; set; }

        [DataMember]
        public int? AccommodationID { get; set; }

        [DataMember]
        public int? GroupID { get; set; }

        [DataMember]
        public int? ArrangementID { get; set; }

        /// <summary>
        /// Arrival and departure are non-nullable, so an unset value is DateTime.MinValue rather
        /// than null.
        /// </summary>
        [DataMember]
        public DateTime ArrivalDate { get; set; }

        [DataMember]
        public DateTime DepartureDate { get; set; }


        /// <summary>
        /// Occupancy prices are nullable, so null means no price is given for that occupancy, which
        /// is not the same as a price of zero.
        /// </summary>
        [DataMember]
        public decimal? SingleStay { get; set; }


        [DataMember]
        public decimal? StandardStay { get; set; }


        [DataMember]
        public decimal? TripleStay { get; set; }


        [DataMember]
        public decimal? QuadStay { get; set; }


        [DataMember]
        public decimal? ExtraPerson { get; set; }


        [DataMember]
        public decimal? ExtraChild { get; set; }


        [DataMember]
        public decimal? ExtraBaby { get; set; }


        [DataMember]
        public decimal? ExtraSenior { get; set; }


        [DataMember]
        public bool NoDiscounts { get; set; }


        [DataMember]
        public bool IsPricePerPerson { get; set; }


        /// <summary>
        /// These plural-named fields are single strings, and any encoding of several ids is left to
        /// the code that fills them.
        /// </summary>
        [DataMember]
        public string PossibleActionIds { get; set; }


        [DataMember]
        public string PossibleArrangementIds { get; set; }


        [DataMember]
        public string UsedPriceDiscounts { get; set; }


        [DataMember]
        public int AmountAvailable { get; set; }


        [DataMember]
        public string UsedPriceActions { get; set; }


        /// <summary>
        /// A nullable date rather than a bool flag; null is its unset state.
        /// </summary>
        [DataMember]
        public DateTime? IsDeleted { get; set; }


    }
}

/*
 * Data-contract shapes for arrangements and their availability. ArrangementDetails describes one
 * arrangement: its texts, images, objects, date windows, night limits and display switches. The
 * month, period and departure types nest as a month, then an arrival date, then the possible
 * departures, each naming an arrangement and an accommodation. The three response types only wrap
 * a Result list for transport, and nothing in these classes computes or checks values.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    [DataContract]
    public class ArrangementDetails
    {
        /// <summary>
        /// Starts the three collections empty so code that builds an instance with new can add to
        /// them at once; DataContractSerializer does not run constructors, so a deserialized
        /// instance can still hold null where the member was absent.
        /// </summary>
        public ArrangementDetails()
        {
            Texts = new List<ArrangementText>();
            Images = new List<ArrangementImages>();
            Objects = new List<ArrangementObjects>();
        }

        [DataMember]
        public int Id { get; set; }
        [DataMember]
        public string Name { get; set; }
        [DataMember]
        public List<ArrangementText> Texts { get; set; }
        [DataMember]
        public List<ArrangementImages> Images { get; set; }
        [DataMember]
        public List<ArrangementObjects> Objects { get; set; }
        /// <summary>
        /// This and the later members with internal setters can only be assigned inside this
        /// assembly, so outside callers can read them but not change them; no check here keeps
        /// ArrivalFrom before ArrivalUntil or ValidFrom before ValidUntil.
        /// </summary>
        [DataMember]
        public DateTime ArrivalFrom { get; internal set; }
        [DataMember]
        public DateTime ArrivalUntil { get; internal set; }
        [DataMember]
        public DateTime ValidFrom { get; internal set; }
        [DataMember]
        public DateTime ValidUntil { get; internal set; }
        [DataMember]
        public decimal RentDiscount { get; internal set; }
        /// <summary>
        /// Null means no bound is given on that side; the two night bounds are not compared here.
        /// </summary>
        [DataMember]
        public int? MinNumberOfNights { get; internal set; }
        [DataMember]
        public int? MaxNumberOfNights { get; internal set; }
        [DataMember]
        public bool AccommodationIncluded { get; internal set; }
        [DataMember]
        public int? RequiredRateplan { get; internal set; }
        [DataMember]
        public string ShowOnArrangementPage { get; set; }
        [DataMember]
        public int? ParkID { get; internal set; }
        [DataMember]
        public bool NeedsConfirmationFromGuest { get; internal set; }
        [DataMember]
        public bool ShowOnBookingPage { get; internal set; }
    }

    [DataContract]
    public class ArrangementMonth
    {
        public ArrangementMonth()
        {
            Periods = new List<ArrangementPeriod>();
        }
        [DataMember]
        public DateTime Month { get; set; }
        [DataMember]
        public List<ArrangementPeriod> Periods { get; set; }
    }

    [DataContract]
    public class ArrangementPeriod
    {
        public ArrangementPeriod()
        {
            Departures = new List<ArrangementDeparture>();
        }
        [DataMember]
        public DateTime Arrival { get; set; }
        [DataMember]
        public List<ArrangementDeparture> Departures { get; set; }
    }

    /// <summary>
    /// One departure choice within a period; Arrangement and Accommodation are plain integer ids,
    /// not object references.
    /// </summary>
    [DataContract]
    public class ArrangementDeparture
    {
        [DataMember]
        public DateTime Departure { get; set; }
        [DataMember]
        public int Arrangement { get; set; }
        [DataMember]
        public int Accommodation { get; set; }
    }

    /// <summary>
    /// The response wrappers have no constructor, so Result stays null until it is assigned.
    /// </summary>
    [DataContract]
    public class GetArrangementsResponse
    {
        [DataMember]
        public List<ArrangementDetails> Result { get; set; }
    }

    [DataContract]
    public class GetAvailableArrangementPeriodsResponse
    {
        [DataMember]
        public List<ArrangementMonth> Result { get; set; }
    }

    [DataContract]
    public class GetFreeObjectsResponse
    {
        [DataMember]
        public List<FreeObject> Result { get; set; }
    }
}

/*
 * Three request shapes for placing a reservation. SubmitReservationForOwnerRequest and
 * SubmitReservationForOwnerRequestApi have identical fields, but the first is answered with a
 * SubmitReservationResult and the second with a bool. The second is exposed through ServiceStack
 * attributes as a POST route. Because the two do not share a base type, a field added to one must
 * be added to the other by hand. SubmitAtLeisureReservationRequest carries a partner booking with
 * flat customer details and string dates and times.
 */
using System;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack;
using System.Runtime.Serialization;
using Garrofen.Dto;

namespace Garrofen.Business.Requests
{
    //Add prospect to booktable
    public class SubmitReservationForOwnerRequest : IRespondWith<SubmitReservationResult>
    {
        [DataMember]
        public DateTime Arrival { get; set; }

        [DataMember]
        public DateTime Departure { get; set; }

        [DataMember]
        public int AccommodationId { get; set; }

        [DataMember]
        public int Adults { get; set; }

        [DataMember]
        public string Comments { get; set; }

        [DataMember]
        public int OwnerID { get; set; }

        /// <summary>
        /// The counts after Adults are nullable, so a missing count stays null rather than 0;
        /// Adults itself is a plain int defaulting to 0.
        /// </summary>
        [DataMember]
        public int? AantalKind { get; set; }
        [DataMember]
        public int? AantalJongeren { get; set; }
        [DataMember]
        public int? AantalBaby { get; set; }
        [DataMember]
        public int? AantalSenior { get; set; }
        [DataMember]
        public int? AantalHuisdier { get; set; }

        /// <summary>
        /// Extra costs travel as a single string rather than a structured list.
        /// </summary>
        [DataMember]
        public string Extrakosten { get; set; }

        /// <summary>
        /// As a nullable bool, this has three states: null, true and false.
        /// </summary>
        [DataMember]
        public bool? BookingforOther { get; set; }
        [DataMember]
        public string Guestname { get; set; }

    }

    //Add Prospect to booktable, api version
    [DataContract]
    [Authenticate]
    [Api("")]
    [Route("/SubmitReservationForOwnerRequest", "POST")]

    public class SubmitReservationForOwnerRequestApi : IRespondWith<bool>
    {
        /// <summary>
        /// In ServiceStack, Route maps POST /SubmitReservationForOwnerRequest to this type and
        /// Authenticate requires an authenticated session; with DataContract on the class, only
        /// DataMember properties are serialized.
        /// </summary>
        [DataMember]
        public DateTime Arrival { get; set; }

        [DataMember]
        public DateTime Departure { get; set; }

        [DataMember]
        public int AccommodationId { get; set; }

        [DataMember]
        public int Adults { get; set; }

        [DataMember]
        public string Comments { get; set; }

        [DataMember]
        public int OwnerID { get; set; }

        [DataMember]
        public int? AantalKind { get; set; }
        [DataMember]
        public int? AantalJongeren { get; set; }
        [DataMember]
        public int? AantalBaby { get; set; }
        [DataMember]
        public int? AantalSenior { get; set; }
        [DataMember]
        public int? AantalHuisdier { get; set; }

        [DataMember]
        public string Extrakosten { get; set; }

        [DataMember]
        public bool? BookingforOther { get; set; }
        [DataMember]
        public string Guestname { get; set; }

    }



    //Add AtLeisure reservation

    [DataContract]
    public class SubmitAtLeisureReservationRequest : IRespondWith<SubmitReservationResult>
    {
        /// <summary>
        /// SendToQueue and ElapsedMilliseconds travel in the same contract as the partner data and
        /// default to false and 0 when not sent.
        /// </summary>
        [DataMember]
        public bool SendToQueue { get; set; }

        [DataMember]
        public long ElapsedMilliseconds { get; set; }

        [DataMember]
        public string ProductPartnerCode { get; set; }

        [DataMember]
        public string ProductPartnerPassword { get; set; }

        /// <summary>
        /// TestBooking is a string rather than a bool, so the values it accepts are not fixed by
        /// this type.
        /// </summary>
        [DataMember]
        public string TestBooking { get; set; }

        [DataMember]
        public string LeisureBookingId { get; set; }

        /// <summary>
        /// Ids here are strings, unlike the int AccommodationId in the owner requests.
        /// </summary>
        [DataMember]
        public string AccommodationId { get; set; }

        [DataMember]
        public string UnitId { get; set; }

        /// <summary>
        /// Dates and times are separate strings, so this type checks neither their format nor their
        /// order.
        /// </summary>
        [DataMember]
        public string ArrivalDate { get; set; }

        [DataMember]
        public string ArrivalTimeFrom { get; set; }

        [DataMember]
        public string ArrivalTimeUntil { get; set; }

        [DataMember]
        public string DepartureDate { get; set; }

        [DataMember]
        public string DepartureTimeFrom { get; set; }

        [DataMember]
        public string DepartureTimeUntil { get; set; }

        /// <summary>
        /// Counts are plain ints that default to 0; unlike the owner requests, there is no seniors
        /// count.
        /// </summary>
        [DataMember]
        public int NumberOfAdults { get; set; }

        [DataMember]
        public int NumberOfChildren { get; set; }

        [DataMember]
        public int NumberOfBabies { get; set; }

        [DataMember]
        public int NumberOfYouths { get; set; }

        [DataMember]
        public int NumberOfPets { get; set; }

        /// <summary>
        /// Customer details are flat strings rather than a Klant object like the one
        /// GetReservationProspectRequest carries.
        /// </summary>
        [DataMember]
        public string CustomerTitle { get; set; }

        [DataMember]
        public string CustomerFirstname { get; set; }

        [DataMember]
        public string CustomerLastname { get; set; }

        [DataMember]
        public string CustomerAddress { get; set; }

        [DataMember]
        public string CustomerZipcode { get; set; }

        [DataMember]
        public string CustomerCity { get; set; }

        [DataMember]
        public string CustomerCountry { get; set; }

        [DataMember]
        public string CustomerTelephone { get; set; }

        [DataMember]
        public string CustomerEmail { get; set; }

        [DataMember]
        public string CustomerLanguage { get; set; }
    }
}

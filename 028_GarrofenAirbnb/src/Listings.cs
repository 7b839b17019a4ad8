/*
 * Declares ServiceStack request types for listings, reservations and pricing and availability
 * calls. Each pairs a route template with the reply type its IReturn names, so a ServiceStack
 * client can send it and read the answer as that type. Route placeholders such as {listing_id} are
 * filled from the property of the same name, and DataMember marks the serialized fields. Every
 * type from CreateListings through Operation is declared inside GetListings, so outside code names
 * them as GetListings.CreateListings and so on. Several types share one route and differ only in
 * their fields, so the caller picks the HTTP method.
 */
using Garrofen.Airbnb.Models;
using ServiceStack;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Airbnb
{
    /// <summary>
    /// Paged listing query for one user_id, with _cursor and _limit travelling as plain fields.
    /// </summary>
    [Route("/listings/")]
    [DataContract]
    public class GetListings : IReturn<ListingResult>
    {
        [DataMember]
        public string user_id { get; set; }
        /// <summary>
        /// Getter-only, so every request sends true and callers cannot change it.
        /// </summary>
        [DataMember]
        public bool exclude_cohosted_listings { get { return true; } }
        [DataMember]
        public string _cursor { get; set; }
        [DataMember]
        public int _limit { get; set; }
        /// <summary>
        /// Shares the /listings/ route with its enclosing GetListings, so only the fields and the
        /// HTTP method differ.
        /// </summary>
        [Route("/listings/")]
        [DataContract]
        public class CreateListings : IReturn<ListingResult>
        {
            [DataMember]
            public string name { get; set; }
        }
        /// <summary>
        /// The {confirmation_code} segment comes from the property below, so it must be set before
        /// sending.
        /// </summary>
        [Route ("/reservations/{confirmation_code}")]
        [DataContract]
        public class GetReservationDetails : IReturn<ReservationDetails>
        {
            [DataMember]
            public string confirmation_code { get; set; }
        }
        [Route("/reservations")]
        [DataContract]
        public class GetFutureReservationsForHost : IReturn<ReservationList>
        {
            [DataMember]
            public string host_id { get; set; }
            /// <summary>
            /// These two getter-only values fix the filter: each query sends all_status false and
            /// include_only_status "accept", whatever the caller does.
            /// </summary>
            [DataMember]
            public bool all_status { get { return false; } }
            [DataMember]
            public string include_only_status { get { return "accept"; } }
            [DataMember]
            public string _cursor { get; set; }
        }
        /// <summary>
        /// Either array can be sent, and the reply is read as a plain string rather than a typed
        /// model.
        /// </summary>
        [Route("/reservation_alterations")]
        [DataContract]
        public class GetReservationAlterations : IReturn<string>
        {
            [DataMember]
            public string[] confirmation_codes { get; set; }
            [DataMember]
            public int[] ids { get; set; }
        }
        /// <summary>
        /// Same route as GetReservationDetails and AcceptReservation; the field set and HTTP method
        /// tell them apart.
        /// </summary>
        [Route("/reservations/{confirmation_code}")]
        [DataContract]
        public class CancelReservation : IReturn<string>
        {
            [DataMember]
            public string confirmation_code { get; set; }
            [DataMember]
            public string status_type { get; set; }
            [DataMember]
            public string reason { get; set; }
            [DataMember]
            public string sub_reason { get; set; }
            [DataMember]
            public string message_to_guest { get; set; }
            [DataMember]
            public string message_to_airbnb { get; set; }
        }
        [Route("/reservations/{confirmation_code}")]
        [DataContract]
        public class AcceptReservation : IReturn<string>
        {
            [DataMember]
            public string confirmation_code { get; set; }
            [DataMember]
            public string attempt_action { get; set; }
            [DataMember]
            public string decline_reason { get; set; }
            [DataMember]
            public string decline_message_to_guest { get; set; }
        }
        [Route("/pricing_and_availability/los/los_records/{listing_id}")]
        [DataContract]
        public class UpdateLOSRecords : IReturnVoid
        {
            /// <summary>
            /// Starts with an empty list so records can be added at once without a null check.
            /// </summary>
            public UpdateLOSRecords()
            {
                los_records = new List<string>();
            }

            [DataMember]
            public string listing_id { get; set; }
            [DataMember]
            public bool full_update { get; set; }
            [DataMember]
            public List<string> los_records { get; set; }
            [DataMember]
            public int version { get; set; }
        }
        [Route("/pricing_and_availability/{listing_id}")]
        [DataContract]
        public class UpdatePnAType : IReturnVoid
        {
            public UpdatePnAType()
            {
            }

            [DataMember]
            public string listing_id { get; set; }
            [DataMember]
            public string pricing_availability_model_type { get; set; }
            [DataMember]
            public bool clear_incompatible_settings { get; set; }
            [DataMember]
            public bool in_model_transition { get; set; }
        }
        [Route("/pricing_and_availability/los/calendar_operations_requests")]
        [DataContract]
        public class UpdateCalendar : IReturnVoid
        {
            /// <summary>
            /// Unlike the other listing ids here it is a long, and it goes as a field because the
            /// route has no placeholder.
            /// </summary>
            [DataMember]
            public long listing_id { get; set; }

            [DataMember]
            public List<Operation> operations { get; set; }
        }
        [DataContract]
        public class Operation
        {

            /// <summary>
            /// dates starts empty so each operation can collect dates before being put in an
            /// UpdateCalendar.
            /// </summary>
            public Operation()
            {
                dates = new List<string>();
            }

            [DataMember]
            public List<string> dates { get; set; }
            [DataMember]
            public string availability { get; set; }
        }
    }
    /// <summary>
    /// Declared at namespace level, unlike the nested types; {listing_id} is filled from the
    /// property below.
    /// </summary>
    [Route("/listings/{listing_id}")]
    [DataContract]
    public class GetListing : IReturn<ListingResult>
    {
        [DataMember]
        public string listing_id { get; set; }
    }
    [Route("/listings/{listing_id}")]
    [DataContract]
    public class UpdateListing : IReturnVoid
    {
        [DataMember]
        public string listing_id { get; set; }
        [DataMember]
        public bool has_availability { get; set; }
        /// <summary>
        /// Sent as sync_rates_and_availability unless the caller assigns another value.
        /// </summary>
        [DataMember]
        public string synchronization_category { get; set; } = "sync_rates_and_availability";
    }

}

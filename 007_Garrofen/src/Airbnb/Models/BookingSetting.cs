/*
 * Serializable models for a listing's booking settings: cancellation policy, check-in and
 * check-out times, instant booking, guest expectations and guest controls. BookingSetting carries
 * a ServiceStack route whose {listing_id} placeholder is filled from its listing_id property.
 * ListingBookingSettings wraps one setting under a booking_setting key, and ReservationDetails
 * pairs an action with a Reservation. Property names are snake_case so they match the wire field
 * names directly, since no DataMember sets another name.
 */
using Garrofen.Data.Interfaces;
using ServiceStack;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Airbnb.Models
{
    [DataContract]
    public class CancellationPolicySettings
    {
        [DataMember]
        public string cancellation_policy_category { get; set; }
        /// <summary>
        /// Nullable, so an absent factor stays null instead of reading as zero.
        /// </summary>
        [DataMember]
        public decimal? non_refundable_price_factor { get; set; }
    }

    [DataContract]
    public class GuestControls
    {
        [DataMember]
        public bool allows_children_as_host { get; set; }
        [DataMember]
        public bool allows_infants_as_host { get; set; }
        [DataMember]
        public string children_not_allowed_details { get; set; }
        [DataMember]
        public bool allows_smoking_as_host { get; set; }
        [DataMember]
        public bool allows_pets_as_host { get; set; }
        [DataMember]
        public bool allows_events_as_host { get; set; }
        [DataMember]
        public int foreigner_eligible_status_as_host { get; set; }
    }

    [DataContract]
    public class ListingExpectationsForGuest
    {
        [DataMember]
        public string type { get; set; }
        [DataMember]
        public string added_details { get; set; }
    }

    [DataContract]
    [Route("/booking_settings/{listing_id}")]
    public class BookingSetting
    {
        /// <summary>
        /// Starts the expectations list empty so items can be added to a new instance without a
        /// null check.
        /// </summary>
        public BookingSetting()
        {
            listing_expectations_for_guests = new List<ListingExpectationsForGuest>();
        }
        [DataMember]
        public CancellationPolicySettings cancellation_policy_settings { get; set; }
        [DataMember]
        public string check_in_time_start { get; set; }
        [DataMember]
        public string check_in_time_end { get; set; }
        /// <summary>
        /// Check-out is an int while the check-in bounds are strings, so one must be converted
        /// before the two are compared.
        /// </summary>
        [DataMember]
        public int check_out_time { get; set; }
        [DataMember]
        public string instant_booking_allowed_category { get; set; }
        [DataMember]
        public string instant_book_welcome_message { get; set; }
        [DataMember]
        public List<ListingExpectationsForGuest> listing_expectations_for_guests { get; set; }
        [DataMember]
        public GuestControls guest_controls { get; set; }
        [DataMember]
        public string listing_id { get; set; }
    }

    [DataContract]
    public class ListingBookingSettings
    {
        [DataMember]
        public BookingSetting booking_setting { get; set; }
    }

    [DataContract]
    public class ReservationDetails
    {
        [DataMember]
        public string action { get; set; }
        /// <summary>
        /// Typed object, so its runtime type depends on what the deserializer produces and must be
        /// checked before use.
        /// </summary>
        [DataMember]
        public object message_to_host { get; set; }
        [DataMember]
        public Reservation reservation { get; set; }
    }
}

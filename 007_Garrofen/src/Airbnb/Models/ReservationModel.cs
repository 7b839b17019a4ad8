/*
 * Serializable models for an Airbnb reservation as it arrives in a payload. Reservation holds
 * codes, dates, guest and host identity, payout and fee amounts, tax details and status, with
 * GuestDetails for the party's composition and PassThroughTaxDetail for each tax line. Most money
 * amounts arrive as strings with an _accurate suffix and must be parsed by the caller, whereas
 * listing_cleaning_fee_accurate is a decimal. Fields typed object or List<object> accept whatever
 * shape the deserializer produces. ApplicableReason and cancellation_by_host describe a host
 * cancellation penalty and its reasons.
 */
using Garrofen.Data.Interfaces;
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Airbnb.Models
{
    [DataContract]
    public class GuestDetails
    {
        [DataMember]
        public int number_of_adults { get; set; }
        [DataMember]
        public int number_of_children { get; set; }
        [DataMember]
        public int number_of_infants { get; set; }
        [DataMember]
        public int number_of_pets { get; set; }
    }

    [DataContract]
    public class Reservation
    {
        [DataMember]
        public string action { get; set; }
        [DataMember]
        public string confirmation_code { get; set; }
        [DataMember]
        public string cancellation_policy_category { get; set; }
        /// <summary>
        /// created_at, updated_at, start_date and end_date are strings, unlike booked_at, so
        /// callers parse them and choose the format themselves.
        /// </summary>
        [DataMember]
        public string created_at { get; set; }
        [DataMember]
        public string updated_at { get; set; }
        [DataMember]
        public string start_date { get; set; }
        [DataMember]
        public string end_date { get; set; }
        [DataMember]
        public GuestDetails guest_details { get; set; }
        [DataMember]
        public string guest_email { get; set; }
        /// <summary>
        /// guest_id and host_id are ints, which caps them at 2,147,483,647.
        /// </summary>
        [DataMember]
        public int guest_id { get; set; }
        [DataMember]
        public string guest_first_name { get; set; }
        [DataMember]
        public string guest_last_name { get; set; }
        [DataMember]
        public List<string> guest_phone_numbers { get; set; }
        [DataMember]
        public string guest_preferred_locale { get; set; }
        [DataMember]
        public string host_currency { get; set; }
        [DataMember]
        public int host_id { get; set; }
        [DataMember]
        public string expected_payout_amount_accurate { get; set; }
        [DataMember]
        public string listing_base_price_accurate { get; set; }
        [DataMember]
        public string listing_host_fee_accurate { get; set; }
        [DataMember]
        public string listing_security_price_accurate { get; set; }
        [DataMember]
        public decimal listing_cleaning_fee_accurate { get; set; }
        [DataMember]
        public string listing_cancellation_payout_accurate { get; set; }
        [DataMember]
        public string listing_cancellation_host_fee_accurate { get; set; }
        [DataMember]
        public string listing_id { get; set; }
        /// <summary>
        /// Typed object, so its runtime type depends on the deserializer and callers must check it
        /// before use.
        /// </summary>
        [DataMember]
        public object special_offer_id { get; set; }
        [DataMember]
        public int nights { get; set; }
        [DataMember]
        public string occupancy_tax_amount_paid_to_host_accurate { get; set; }
        [DataMember]
        public string status_type { get; set; }
        [DataMember]
        public List<StandardFee> standard_fees_details { get; set; }
        [DataMember]
        public int thread_id { get; set; }
        /// <summary>
        /// The string form of thread_id; both are kept, and nothing here keeps them in step.
        /// </summary>
        [DataMember]
        public string thread_id_str { get; set; }
        [DataMember]
        public string total_paid_amount_accurate { get; set; }
        [DataMember]
        public string transient_occupancy_tax_paid_amount_accurate { get; set; }
        [DataMember]
        public List<object> transient_occupancy_tax_details { get; set; }
        [DataMember]
        public List<object> promotion_details { get; set; }
        [DataMember]
        public List<object> pricing_rule_details { get; set; }
        /// <summary>
        /// A non-nullable DateTime, so it stays DateTime.MinValue if the payload omits it.
        /// </summary>
        [DataMember]
        public DateTime booked_at { get; set; }
        [DataMember]
        public object check_out_datetime { get; set; }
        [DataMember]
        public object check_in_datetime { get; set; }
        [DataMember]
        public string time_zone { get; set; }
        [DataMember]
        public string apt { get; set; }
        [DataMember]
        public object cleanup_days { get; set; }
        [DataMember]
        public object property_id { get; set; }
        [DataMember]
        public object rate_plan_id { get; set; }
        [DataMember]
        public int thread_id_migration { get; set; }
        [DataMember]
        public string thread_id_migration_str { get; set; }
        [DataMember]
        public object check_in_ends_at_datetime { get; set; }
        [DataMember]
        public string host_fee_base_accurate { get; set; }
        [DataMember]
        public string host_fee_vat_accurate { get; set; }
        [DataMember]
        public string expected_payout_amount_before_taxes_accurate { get; set; }
        [DataMember]
        public string airbnb_collected_tax_amount_accurate { get; set; }
        [DataMember]
        public List<object> airbnb_collected_tax_details { get; set; }
        [DataMember]
        public List<PassThroughTaxDetail> pass_through_tax_details { get; set; }
        [DataMember]
        public string pass_through_tax_amount_paid_to_host_accurate { get; set; }
        [DataMember]
        public string pass_through_tax_expected_amount_accurate { get; set; }
        /// <summary>
        /// Typed string, not the cancellation_by_host class defined below, even though the two
        /// share a name.
        /// </summary>
        [DataMember]
        public string cancellation_by_host { get; set; }
        /// <summary>
        /// Stored separately from the counts in guest_details; nothing here derives one from the
        /// other.
        /// </summary>
        [DataMember]
        public int number_of_guests { get; set; }
    }

    [DataContract]
    public class PassThroughTaxDetail
    {
        [DataMember]
        public string name { get; set; }
        [DataMember]
        public string tax_type { get; set; }
        /// <summary>
        /// amount_usd is a string while amount_native is a decimal, so the two need different
        /// handling.
        /// </summary>
        [DataMember]
        public string amount_usd { get; set; }
        [DataMember]
        public decimal amount_native { get; set; }
        [DataMember]
        public string native_currency { get; set; }
        [DataMember]
        public string defined_by { get; set; }
    }

    [DataContract]
    public class ApplicableReason
    {
        [DataMember]
        public string reason { get; set; }
        [DataMember]
        public List<string> sub_reasons { get; set; }
        /// <summary>
        /// Returns only reason, so sub_reasons never appear in the text, and a null reason gives
        /// null.
        /// </summary>
        public override string ToString()
        {
            return this.reason;
        }
    }

    /// <summary>
    /// Named in lowercase like the Reservation property; the penalty is a double rather than a
    /// decimal, and the reasons list starts null.
    /// </summary>
    [DataContract]
    public class cancellation_by_host
    {
        [DataMember]
        public double penalty_amount_usd_accurate { get; set; }
        [DataMember]
        public List<ApplicableReason> applicable_reasons { get; set; }
    }
}

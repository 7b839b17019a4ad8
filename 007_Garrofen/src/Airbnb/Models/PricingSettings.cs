/*
 * Serializable models for a listing's length-of-stay pricing and availability. AvailabilityRule
 * gathers booking lead time, notice windows, turnover days, default, per-weekday and seasonal
 * minimum nights, and check-in and check-out weekdays. AvailabilitySetting wraps it under an
 * availability_rule key, and both carry the same availability_rules route. PricingSetting holds
 * currency, base and weekend prices, extra-person, cleaning and deposit amounts, weekly and
 * monthly factors, and lists of standard fees, pass-through taxes and default pricing rules. Small
 * wrapper classes such as MinDaysNotice give single values the nested object shape they are
 * serialized in.
 */
using Garrofen.Data.Interfaces;
using ServiceStack;
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Airbnb.Models
{
    [DataContract]
    public class BookingLeadTime
    {
        [DataMember]
        public int hours { get; set; }
        [DataMember]
        public int allow_request_to_book { get; set; }
    }

    [DataContract]
    public class DayOfWeekCheckIn
    {
        [DataMember]
        public int day_of_week { get; set; }
    }

    [DataContract]
    public class DayOfWeekCheckOut
    {
        [DataMember]
        public int day_of_week { get; set; }
    }

    [DataContract]
    public class MaxDaysNotice
    {
        [DataMember]
        public int days { get; set; }
    }

    [DataContract]
    public class MinDaysNotice
    {
        [DataMember]
        public int days { get; set; }
    }

    [DataContract]
    public class TurnoverDays
    {
        [DataMember]
        public int days { get; set; }
    }

    [DataContract]
    public class SeasonalMinNight
    {

        /// <summary>
        /// Unlike Reservation's string dates, these are DateTime values, so a date missing from the
        /// payload stays DateTime.MinValue.
        /// </summary>
        [DataMember]
        public DateTime start_date { get; set; }
        [DataMember]
        public DateTime end_date { get; set; }
        [DataMember]
        public int min_nights { get; set; }

    }

    [DataContract]
    public class DayOfWeekMinNight
    {

        [DataMember]
        public int day_of_week { get; set; }
        [DataMember]
        public int min_nights { get; set; }

    }

    [DataContract]
    [Route("/pricing_and_availability/los/availability_rules/{listing_id}")]
    public class AvailabilityRule
    {
        /// <summary>
        /// Only seasonal_min_nights starts empty; the weekday lists and nested notice objects
        /// remain null until set, so code that reads them must check for null.
        /// </summary>
        public AvailabilityRule()
        {
            seasonal_min_nights = new List<SeasonalMinNight>();
        }

        [DataMember]
        public string listing_id { get; set; }
        [DataMember]
        public BookingLeadTime booking_lead_time { get; set; }
        [DataMember]
        public List<DayOfWeekCheckIn> day_of_week_check_in { get; set; }
        [DataMember]
        public List<DayOfWeekCheckOut> day_of_week_check_out { get; set; }
        [DataMember]
        public List<DayOfWeekMinNight> day_of_week_min_nights { get; set; }
        /// <summary>
        /// Plain ints, so an omitted value reads as 0 rather than null.
        /// </summary>
        [DataMember]
        public int default_max_nights { get; set; }
        [DataMember]
        public int default_min_nights { get; set; }
        [DataMember]
        public MaxDaysNotice max_days_notice { get; set; }
        [DataMember]
        public MinDaysNotice min_days_notice { get; set; }
        [DataMember]
        public TurnoverDays turnover_days { get; set; }
        [DataMember]
        public List<SeasonalMinNight> seasonal_min_nights { get; set; }
        [DataMember]
        public bool allow_rtb_above_max_nights { get; set; }
    }

    /// <summary>
    /// Wraps one PricingSetting under a pricing_setting key.
    /// </summary>
    [DataContract]
    public class ListingPriceSettings
    {
        [DataMember]
        public PricingSetting pricing_setting { get; set; }
    }


    [DataContract]
    [Route("/pricing_and_availability/los/availability_rules/{listing_id}")]
    public class AvailabilitySetting
    {
        [DataMember]
        public AvailabilityRule availability_rule { get; set; }
    }

    [DataContract]
    [Route("/pricing_and_availability/los/pricing_settings/{listing_id}")]
    public class PricingSetting
    {
        [DataMember]
        public string listing_currency { get; set; }
        /// <summary>
        /// Nullable factors keep an unset value (null) apart from an explicit 0.
        /// </summary>
        [DataMember]
        public decimal? monthly_price_factor { get; set; }
        [DataMember]
        public decimal? weekly_price_factor { get; set; }
        /// <summary>
        /// Prices and fees here are whole ints, while the fee and tax amounts in the lists below
        /// are decimals.
        /// </summary>
        [DataMember]
        public int default_daily_price { get; set; }
        [DataMember]
        public bool eligible_for_pass_through_taxes { get; set; }
        [DataMember]
        public int guests_included { get; set; }
        [DataMember]
        public string listing_id { get; set; }
        [DataMember]
        public int price_per_extra_person { get; set; }
        [DataMember]
        public int cleaning_fee { get; set; }
        [DataMember]
        public int security_deposit { get; set; }
        /// <summary>
        /// No constructor initialises these lists, so they are null unless the payload or a caller
        /// sets them.
        /// </summary>
        [DataMember]
        public List<StandardFee> standard_fees { get; set; }
        [DataMember]
        public List<PassThroughTax> pass_through_taxes { get; set; }
        [DataMember]
        public List<DefaultPricingRule> default_pricing_rules { get; set; }
        [DataMember]
        public int weekend_price { get; set; }
    }

    [DataContract]
    public class StandardFee
    {
        [DataMember]
        public bool offline { get; set; }
        [DataMember]
        public string fee_type { get; set; }
        [DataMember]
        public string amount_type { get; set; }
        /// <summary>
        /// Both amount and amount_native are stored as given; the class does no conversion between
        /// them.
        /// </summary>
        [DataMember]
        public decimal amount { get; set; }
        [DataMember]
        public decimal amount_native { get; set; }
        [DataMember]
        public string charge_type { get; set; }
        [DataMember]
        public string fee_unit_type { get; set; }

    }

    [DataContract]
    public class PassThroughTax
    {
        [DataMember]
        public string tax_type { get; set; }
        [DataMember]
        public string amount_type { get; set; }
        [DataMember]
        public decimal amount { get; set; }
        [DataMember]
        public string business_tax_id { get; set; }
        [DataMember]
        public string tot_registration_id { get; set; }
        [DataMember]
        public bool attestation { get; set; }
        [DataMember]
        public bool no_business_tax_id_declaration { get; set; }
        [DataMember]
        public bool no_tot_registration_id_declaration { get; set; }
        /// <summary>
        /// An array rather than a List, so entries cannot be added in place.
        /// </summary>
        [DataMember]
        public string[] taxable_base { get; set; }
    }

    /// <summary>
    /// A pricing rule given by its type, a decimal change read with its change type, and one
    /// integer threshold.
    /// </summary>
    [DataContract]
    public class DefaultPricingRule
    {
        [DataMember]
        public string rule_type { get; set; }
        [DataMember]
        public decimal price_change { get; set; }
        [DataMember]
        public string price_change_type { get; set; }
        [DataMember]
        public int threshold_one { get; set; }
    }
}

/*
 * JSON contracts for Newtonsoft.Json. JsonProperty binds each property to a camelCase key, so C#
 * names can change without changing the wire format. Trip pricings and allotments travel as arrays
 * nested one level under a createOrReplace wrapper. UpdatedBooking carries a booking's id, number
 * and rental unit.
 */
using System;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Garrofen.Dto.TOR
{
    public class CreateOrReplaceTripPricing
    {
        [JsonProperty("createOrReplaceTripPricings")]
        public CreateOrReplaceTripPricings CreateOrReplaceTripPricings { get; set; }
    }

    public class CreateOrReplaceTripPricings
    {

        [JsonProperty("tripPricings")]
        public TripPricing[] TripPricings { get; set; }
    }

    public class TripPricing
    {
        /// <summary>
        /// DateTimeOffset keeps the offset given in the JSON date instead of folding it into the
        /// local time zone.
        /// </summary>
        [JsonProperty("date")]
        public DateTimeOffset Date { get; set; }

        [JsonProperty("duration")]
        public long Duration { get; set; }

        /// <summary>
        /// Whole-number long values, unlike the decimal money amounts on Booking.
        /// </summary>
        [JsonProperty("price")]
        public long Price { get; set; }

        [JsonProperty("extraPersonPrice")]
        public long ExtraPersonPrice { get; set; }
    }

    public class CreateOrReplaceAllotments
    {
        [JsonProperty("allotments")]
        public Allotment[] Allotments { get; set; }
    }

    public class Allotment

    {
        [JsonProperty("date")]
        public DateTimeOffset Date { get; set; }

        [JsonProperty("amount")]
        public long Amount { get; set; }
    }
    public class UpdatedBooking

    {
        [JsonProperty("id")]
        public string Id { get; set; }

        [JsonProperty("number")]
        public string Number { get; set; }

        [JsonProperty("rentalUnit")]
        public RentalUnit RentalUnit { get; set; }
    }
}

/*
 * Newtonsoft.Json models for a booking payload and for the messages returned after pricing
 * deletions. Temperatures is the root, and its data.booking path leads to a Booking with guest
 * counts, money totals, additions, customer and invoice address. Temperatures.FromJson and the
 * ToJson extension both use the shared Converter.Settings, so reading and writing a root object
 * follow the same date and metadata rules. Properties without JsonProperty, such as TorType,
 * partnerId and special, are matched by their C# names.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Garrofen.Dto.TOR
{
    /// <summary>
    /// The lower-case property names here line up with the JSON keys without needing a JsonProperty
    /// attribute.
    /// </summary>
    public class DeleteDatePricingsResult
    {
        public DeleteDatePricings deleteDatePricings { get; set; }
    }

    public class DeleteDatePricings
    {
        public string message { get; set; }
    }

    public class DeleteTripPricingsResult
    {
        [JsonProperty("deleteTripPricings")]

        public DeleteTripPricings DeleteTripPricings { get; set; }
    }

    public class GetBooking
    {
        [JsonProperty("booking")]

        public Booking Booking { get; set; }
    }

    public class DeleteTripPricings
    {
        [JsonProperty("message")]
        public string Message { get; set; }
    }

    public class Temperatures
    {
        [JsonProperty("data")]
        public Data Data { get; set; }

        /// <summary>
        /// Parses with Converter.Settings. Because DateParseHandling is None, the reader leaves
        /// date strings alone and the IsoDateTimeConverter turns them into DateTimeOffset values.
        /// </summary>
        public static Temperatures FromJson(string json) => JsonConvert.DeserializeObject<Temperatures>(json, Converter.Settings);
    }

    public class Data
    {
        [JsonProperty("booking")]
        public Booking Booking { get; set; }
    }

    public class Booking
    {
        /// <summary>
        /// Read through ParseStringConverter rather than the default handling for long.
        /// </summary>
        [JsonProperty("id")]
        [JsonConverter(typeof(ParseStringConverter))]
        public long Id { get; set; }

        public int TorType { get; set; }

        public string partnerId {
            get;
            set;
        }

        [JsonProperty("number")]
        public string Number { get; set; }

        [JsonProperty("arrivalDate")]
        public DateTimeOffset ArrivalDate { get; set; }

        [JsonProperty("departureDate")]
        public DateTimeOffset DepartureDate { get; set; }

        [JsonProperty("duration")]
        public long Duration { get; set; }

        [JsonProperty("amountAdults")]
        public long AmountAdults { get; set; }

        [JsonProperty("amountYouths")]
        public long AmountYouths { get; set; }

        [JsonProperty("amountChildren")]
        public long AmountChildren { get; set; }

        [JsonProperty("amountBabies")]
        public long AmountBabies { get; set; }

        [JsonProperty("amountPets")]
        public int AmountPets { get; set; }

        [JsonProperty("status")]
        public string Status { get; set; }

        [JsonProperty("customerComment")]
        public string CustomerComment { get; set; }

        [JsonProperty("createdAt")]
        public DateTimeOffset CreatedAt { get; set; }

        [JsonProperty("updatedAt")]
        public DateTimeOffset UpdatedAt { get; set; }

        [JsonProperty("additions")]
        public List<Addition> Additions { get; set; }

        [JsonProperty("customer")]
        public Customer Customer { get; set; }

        [JsonProperty("invoiceAddress")]
        public Address InvoiceAddress { get; set; }

        [JsonProperty("rentalUnit")]
        public RentalUnit RentalUnit { get; set; }

        /// <summary>
        /// The money fields are decimal, so sums stay exact in base ten: 0.10 + 0.20 gives exactly
        /// 0.30, where double arithmetic would not.
        /// </summary>
        [JsonProperty("accommodationSum")]
        public decimal AccommodationSum { get; set; }

        [JsonProperty("totalPrice")]
        public decimal TotalPrice { get; set; }

        [JsonProperty("totalPricePaid")]
        public decimal TotalPricePaid { get; set; }

        [JsonProperty("deposit")]
        public decimal Deposit { get; set; }

        [JsonProperty("depositPaid")]
        public decimal DepositPaid { get; set; }

        [JsonProperty("touristTax")]
        public decimal TouristTax { get; set; }

        [JsonProperty("touristTaxPaid")]
        public decimal TouristTaxPaid { get; set; }
        /// <summary>
        /// Has no JsonProperty attribute, so it binds by its own name, and the Special class's
        /// lower-case members do the same.
        /// </summary>
        public Special special { get; set; }
    }

    public class Special
    {
        public string id { get; set; }

        public string name { get; set; }
    }

    /// <summary>
    /// No code here derives TotalPrice from UnitPrice and Amount. Both values are kept as they were
    /// sent.
    /// </summary>
    public class Addition
    {
        [JsonProperty("unitPrice")]
        public decimal UnitPrice { get; set; }

        [JsonProperty("totalPrice")]
        public decimal TotalPrice { get; set; }

        [JsonProperty("amount")]
        public int Amount { get; set; }

        [JsonProperty("calculation")]
        public string Calculation { get; set; }

        /// <summary>
        /// Holds a general title beside nl, de, en and fr variants. Choosing which one to show is
        /// left to the code that reads this object.
        /// </summary>
        [JsonProperty("title")]
        public string Title { get; set; }

        [JsonProperty("titlenl")]
        public string TitleNL { get; set; }

        [JsonProperty("titlede")]
        public string TitleDE { get; set; }

        [JsonProperty("titleen")]
        public string TitleEN { get; set; }

        [JsonProperty("titlefr")]
        public string TitleFR { get; set; }

        [JsonProperty("surcharge")]
        public Surcharge Surcharge { get; set; }
    }

    public class Surcharge
    {
        [JsonProperty("id")]
        public string Id { get; set; }

        [JsonProperty("name")]
        public string Name { get; set; }

        [JsonProperty("namenl")]
        public string NameNL { get; set; }

        [JsonProperty("namede")]
        public string NameDE { get; set; }

        [JsonProperty("nameen")]
        public string NameEN { get; set; }

        [JsonProperty("namefr")]
        public string NameFR { get; set; }
    }

    public class Customer
    {
        [JsonProperty("id")]
        [JsonConverter(typeof(ParseStringConverter))]
        public long Id { get; set; }

        [JsonProperty("locale")]
        public string Locale { get; set; }

        /// <summary>
        /// Typed as object, so whatever JSON value arrives is kept in Newtonsoft's default form,
        /// such as a string, a number or a JObject.
        /// </summary>
        [JsonProperty("salutation")]
        public object Salutation { get; set; }

        [JsonProperty("firstName")]
        public string FirstName { get; set; }

        [JsonProperty("lastName")]
        public string LastName { get; set; }

        [JsonProperty("address")]
        public Address Address { get; set; }

        [JsonProperty("phoneNumber")]
        public string PhoneNumber { get; set; }

        [JsonProperty("email")]
        public string Email { get; set; }

        /// <summary>
        /// Nullable, so a null or missing birthdate stays null instead of becoming
        /// DateTimeOffset.MinValue.
        /// </summary>
        [JsonProperty("birthdate")]
        public DateTimeOffset? Birthdate { get; set; }
    }

    /// <summary>
    /// Shared by Customer.Address and Booking.InvoiceAddress.
    /// </summary>
    public class Address
    {
        [JsonProperty("street")]
        public string Street { get; set; }

        [JsonProperty("number")]
        public string Number { get; set; }

        [JsonProperty("postalCode")]
        public string PostalCode { get; set; }

        [JsonProperty("city")]
        public string City { get; set; }

        [JsonProperty("countryCode")]
        public string CountryCode { get; set; }
    }

    /// <summary>
    /// Extension method, so a root object can be written with temperatures.ToJson() using the same
    /// settings as FromJson.
    /// </summary>
    public static class Serialize
    {
        public static string ToJson(this Temperatures self) => JsonConvert.SerializeObject(self, Converter.Settings);
    }

    internal static class Converter
    {
        /// <summary>
        /// MetadataPropertyHandling.Ignore treats keys like $id or $type as ordinary properties
        /// rather than reference or type metadata. AssumeUniversal reads a timestamp without an
        /// offset as UTC (+00:00) instead of in the machine's local zone.
        /// </summary>
        public static readonly JsonSerializerSettings Settings = new JsonSerializerSettings
        {
            MetadataPropertyHandling = MetadataPropertyHandling.Ignore,
            DateParseHandling = DateParseHandling.None,
            Converters =
            {
                new IsoDateTimeConverter { DateTimeStyles = DateTimeStyles.AssumeUniversal }
            },
        };
    }
}

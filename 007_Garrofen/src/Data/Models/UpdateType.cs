/*
 * Kinds of update record, stored as numbers 0 to 27. Each alias shares the number of one stored
 * kind, so code must compare values, not names. Because of this, ToString on a value may give any
 * of the names that share it, and a switch cannot have case labels for two names with one number.
 */
namespace Garrofen.Data.Models
{
    public enum UpdateType
    {
        Reservation = 0,
        Block = 1,
        Price = 2,
        AllotmentFull = 3,
        PricesFull = 4,
        GetReservations = 5,
        PostAccommodation = 6,
        PostReservation = 7,
        PostAction = 8,
        PostCost = 9,
        PostRateplan = 10,
        PostGuest = 11,
        PostCountry = 12,
        PostLanguage = 13,
        PostArrangement = 14,
        Settings = 15,
        PostFeature = 16,
        PostGroup = 17,
        /// <summary>
        /// Other names, as 032's UpdateChannelsHelper and UpdateOtaNightly queue them and
        /// HandleChannelManagerCommand hands them to a channel manager.
        /// </summary>
        Rate = Price,
        /// <summary>
        /// Availability and AvailabilityAll are both AllotmentFull (3), and Rate is Price (2), so
        /// once stored they cannot be told apart from the full allotment or a single price update.
        /// </summary>
        Availability = AllotmentFull,
        AvailabilityAll = AllotmentFull,
        Prices = PricesFull,
        RateAll = PricesFull,
        FetchReservaitons = GetReservations,
        Content = PostAccommodation,
        Accommodation = PostAccommodation,
        BookRes = PostReservation,
        Actions = PostAction,
        AccommodationAction = PostAction,
        ActieUpdate = PostAction,
        Costs = PostCost,
        Cost = PostCost,
        ExtraKosten = PostCost,
        Rateplan = PostRateplan,
        AccommodationRatePlan = PostRateplan,
        Guest = PostGuest,
        Klant = PostGuest,
        Countries = PostCountry,
        Country = PostCountry,
        Languages = PostLanguage,
        Language = PostLanguage,
        Arrangements = PostArrangement,
        Arrangement = PostArrangement,
        Features = PostFeature,
        Feature = PostFeature,
        Kenmerken = PostFeature,
        Groups = PostGroup,
        Reserveringsgroep = PostGroup,
        /// <summary>
        /// Kinds of their own: price lists, a recent reservation, the Booking.com price batch and
        /// the platform client's nightly steps.
        /// </summary>
        Prijslijsten = 18,
        /// <summary>
        /// Numbers go on from Prijslijsten (18) after PostGroup (17); aliases take no number, so a
        /// new kind needs the next free value, 28.
        /// </summary>
        RecentReservation = 19,
        Pricing = 20,
        RateplanDelete = 21,
        AvailabilityDeleteOnUpdate = 22,
        AlwaysOn = 23,
        CheckCoverPeriodForExistingBookingPrices = 24,
        DuplicateBookingPrices = 25,
        DuplicateBookingPricesUpdateToUpdate = 26,
        Restrictions = 27
    }
}

namespace Garrofen.Gateways.Interfaces.ChannelManagers
{
    public enum ChannelPricingType
    {
        NotApplicable,
        /// <summary>
        /// Default 0 means no pricing applies; the order fixes the stored numeric values.
        /// </summary>
        PerStay,
        PerPersonPerStay,
        PerNight,
        PerPersonPerNight,
        PercentageOfTotalStay,
        PercentageOfTotalStayPerPerson,
        PerPet,
        PerPetPerNight,
        CalculateFromCost,
        /// <summary>
        /// Other names, as the channel mappers write them and ImportReservationsHelper reads them
        /// (a per-day tax of Booking.com is priced per night of the stay).
        /// </summary>
        NotSpecified = NotApplicable,
        Per_Booking = PerStay,
        Nightly = PerNight,
        Per_Night = PerNight,
        Per_Day = PerNight,
        PerPerson = PerPersonPerStay,
        PerPersonNightly = PerPersonPerNight,
        GuestPerNight = PerPersonPerNight,
        PerPetNightly = PerPetPerNight,
        /// <summary>
        /// Kinds of their own: a price per piece (Quantity), per week or month, per guest (the
        /// price given is per guest), a flat day charge, an amount the guest fills in (FlexAmount,
        /// no line is made) and "as the product is priced" (UseProductDefault).
        /// </summary>
        PerPiece = 10,
        PerPiecePerNight = 11,
        PerWeek = 12,
        Per_Month = 13,
        PerGuest = 14,
        Day = 15,
        FlexAmount = 16,
        UseProductDefault = 17,
        Quantity = PerPiece,
        Guest = PerGuest
    }
}

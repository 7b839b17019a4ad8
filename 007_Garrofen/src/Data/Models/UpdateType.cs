namespace Garrofen.Data.Models
{
    public enum UpdateType
    {
        /// <summary>
        /// The values are numbered in steps of one; add new ones after 17.
        /// </summary>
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
        PostGroup = 17
    }
}

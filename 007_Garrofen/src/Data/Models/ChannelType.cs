namespace Garrofen.Data.Models
{
    /// <summary>
    /// An enum with all the channels
    /// </summary>
    public enum ChannelType 
    {
        /// <summary>
        /// Invalid, at 0, is the default for an unset value.
        /// </summary>
        Invalid,
        BookingCom,
        SmartHotel,
        Cubilis,
        Travelbase,
        Airbnb,
        /// <summary>
        /// The hotelier.io channels UpdateAvailabilityHelper sends to, numbered as in the gateways'
        /// ChannelType (6 is Belvilla there).
        /// </summary>
        HotelierIo = 7,
        Atraveo = 8,
        Etraveli = 9
    }
}

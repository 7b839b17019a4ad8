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
        Airbnb
    }
}

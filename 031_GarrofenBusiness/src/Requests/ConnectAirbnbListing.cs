using Garrofen.Messaging.Interfaces;


namespace Garrofen.Business.Requests
{
    /// <summary>
    /// Links ListingId. Syncall decides how far the calendar update reaches.
    /// </summary>
    public class ConnectAirbnbListing : IRespondWith<bool>
    {
        public string ListingId { get; set; }
        /// <summary>
        /// If set to true then all accommodations with the same name will
        /// be updated with the price- availability and bookability calendar.
        /// If set to false then only the specified object-id will be updated.
        /// </summary>
        public bool Syncall { get; set; }
    }
}

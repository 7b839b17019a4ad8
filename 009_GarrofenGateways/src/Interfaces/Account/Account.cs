/*
 * Account settings as the gateways hand them out: server, database and password, feature switches
 * and per-channel codes, keyed by Name.
 */
namespace Garrofen.Gateways.Interfaces.Account
{
    public class Account
    {
        public string Name { get; set; }
        public string Database { get; set; }
        public bool ImportTor { get; set; }
        public string Password { get; set; }
        public string Server { get; set; }
        public bool AutoTasks { get; set; }
        public string BookingComHotelCodes { get; set; }
        public string AtLeisurePartnerCode { get; set; }
        public string AirbnbCodes { get; set; }
        public string SmartHotelCode { get; set; }
        /// <summary>
        /// An enum here, where the table row keeps the same setting as an int.
        /// </summary>
        public BookingComPricingModel BookingComPricingModel { get; set; }
        public bool IsBookingComActive { get; set; }
        public string TorCodes { get; set; }
    }
}

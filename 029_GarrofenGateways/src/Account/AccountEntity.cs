/*
 * Table-storage row for one account: TableEntity supplies the keys, and these properties hold
 * database connection settings, feature switches and channel codes, with the pricing model stored
 * as an int.
 */
using Microsoft.Azure.Cosmos.Table;

namespace Garrofen.Gateways.Account
{
    public class AccountEntity : TableEntity
    {
        public string Database { get; set; }
        public bool ImportTor { get; set; }
        public string Password { get; set; }
        public string Server { get; set; }
        public bool AutoTasks { get; set; }
        public string AtLeisurePartnerCode { get; set; }
        public string BookingComHotelCodes { get; set; }
        public int BookingComPricingModel { get; set; }
        public bool IsBookingComActive { get; set; }
    }
}

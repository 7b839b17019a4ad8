/*
 * Account settings as a table-storage row: TableEntity adds the key columns, and each public
 * get/set property becomes a column.
 */
using Microsoft.WindowsAzure.Storage.Table;

namespace Garrofen.Gateways.Account
{
    public class AccountEntityAzureStorage : TableEntity
    {
        public string Database { get; set; }
        public bool ImportTor { get; set; }
        public string Password { get; set; }
        public string Server { get; set; }
        public bool AutoTasks { get; set; }
        public string AtLeisurePartnerCode { get; set; }
        public string BookingComHotelCodes { get; set; }
        public string AirbnbCodes { get; set; }
        public string SmartHotelCode { get; set; }
        /// <summary>
        /// A plain int column; the Account form holds this as an enum where Standard is 0, OBP 1,
        /// LOS 2 and ModelB 3.
        /// </summary>
        public int BookingComPricingModel { get; set; }
        public bool IsBookingComActive { get; set; }
        public string TorCodes { get; set; }
    }
}

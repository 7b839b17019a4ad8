/*
 * Row of the Accounts table holding the SQL server and database for one account plus
 * per-integration codes, tokens and flags; StorageGateway reads it by RowKey, by
 * AtLeisurePartnerCode or by Password with LightspeedBusinessId, and writes it back with Replace.
 */
using System;
using Microsoft.Azure.Cosmos.Table;

namespace Garrofen.Data.Gateways
{
    public class AccountEntity : TableEntity
    {
        public string Server { get; set; }
        public string Database { get; set; }

        public Int32 AccountID { get; set; }

        public String Password { get; set; }

        public string AtLeisurePartnerCode { get; set; }

        public string BookingComHotelCodes { get; set; }

        public string AirbnbCodes { get; set; }

        public string SmartHotelCode { get; set; }

        /// <summary>
        /// Nullable, so a row without this column reads back as null rather than zero.
        /// </summary>
        public Int32? BookingComPricingModel { get; set; }

        public bool ImportTor { get; set; }

        public bool AutoTasks { get; set; }

        public string ClientSideKeys { get; set; }

        public string ContentApiKeys { get; set; }

        public bool IsBookingComActive { get; set; }

        public string TorCodes { get; set; }
        public string LightspeedToken { get; set; }
        public long? LightspeedBusinessId { get; set; }
        public string TapkeyOwnerId { get; set; }
    }
}

/*
 * Reads account rows through a storage-table gateway for the Account table and turns each one into
 * an Interfaces.Account.Account. GetAccount looks up a single row by name, GetAccounts maps every
 * row, and both use MapEntityToAccount, which takes the account name from the row key.
 */
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Gateways.Interfaces.Account;
using Garrofen.Gateways.Interfaces.StorageTable;

namespace Garrofen.Gateways.Account
{
    public class AccountGateway : IAccountGateway
    {
        readonly IStorageTableGateway _gateway;
        public AccountGateway(IStorageTableGatewayProvider provider)
        {
            // The table gateway is picked once here and reused by every call on this instance.
            _gateway = provider.GetGateway(StorageTableGatewayType.Account);
        }

        public async Task<Interfaces.Account.Account> GetAccount(string accountName)
        {
            AccountEntityAzureStorage account = await _gateway.GetItemAsync<AccountEntityAzureStorage>(accountName);
            return MapEntityToAccount(account);
        }
        public IEnumerable<Interfaces.Account.Account> GetAccounts()
        {
            // Select is deferred, so mapping runs only when the caller enumerates the result, and
            // again on each enumeration.
            return _gateway.GetAll<AccountEntityAzureStorage>().Select(MapEntityToAccount);
        }

        /// <summary>
        /// Expects a non-null entity. The stored int pricing model is cast straight to
        /// BookingComPricingModel, so a number with no matching member passes through unchanged.
        /// </summary>
        Interfaces.Account.Account MapEntityToAccount(AccountEntityAzureStorage entity)
        {
            return new Interfaces.Account.Account
            {
                Name = entity.RowKey,
                Database = entity.Database,
                ImportTor = entity.ImportTor,
                Password = entity.Password,
                Server = entity.Server,
                AutoTasks = entity.AutoTasks,
                SmartHotelCode = entity.SmartHotelCode,
                AtLeisurePartnerCode = entity.AtLeisurePartnerCode,
                BookingComHotelCodes = entity.BookingComHotelCodes,
                AirbnbCodes = entity.AirbnbCodes,
                BookingComPricingModel = (BookingComPricingModel)entity.BookingComPricingModel,
                IsBookingComActive = entity.IsBookingComActive,
                TorCodes = entity.TorCodes
            };
        }
    }
}

/*
 * Builds a flat list of account rows, one per product of every account, by joining relational data
 * with a record fetched from the account storage-table gateway. Database loads are awaited, but
 * each per-product gateway lookup is a synchronous call inside the loop. All accounts, feature
 * flags and flag-to-product links are loaded before the loop. Each product's row lists the names
 * of flags linked to it or enabled for all. Every row also lists every flag name.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Gateways;
using Garrofen.Data.Interfaces;
using Garrofen.Gateways.Interfaces.StorageTable;
using Garrofen.Messaging.Interfaces;
using Garrofen.Services.DbModel;
using Newtonsoft.Json;
using ServiceStack.Logging;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Z.EntityFramework.Plus;
using Garrofen.Shared;
namespace Garrofen.Business.Handlers
{

	public class FetchAccountsHandlerAsync : IHandleAsync<FetchAccountsRequest, List<AccountDto>>
	{
		// Fields
		private readonly ILog _log;
		private readonly IServicesUnitOfWork _UnitOfWork;
		private readonly IStorageTableGateway _gateway;

		// Constructors
		public FetchAccountsHandlerAsync(IServicesUnitOfWork unitOfWork, IStorageTableGatewayProvider gatewayProvider)
		{
			_UnitOfWork = unitOfWork;
			// The gateway is resolved once, for the Account table type, and is shared by every
			// lookup in Handle.
			_gateway = gatewayProvider.GetGateway(StorageTableGatewayType.Account);
			_log = LogManager.GetLogger(GetType());
		}

		// Methods
		public async Task<List<AccountDto>> Handle(FetchAccountsRequest message)
		{
			// The user identities and the Product.Database path are loaded with the accounts, so
			// the loop only reads navigation properties already in memory.
			var dbAccounts = await _UnitOfWork.Account
				.IncludeOptimized(x => x.UserIdentity)
				.IncludeOptimizedByPath("Product.Database")
				.ToListAsync();

			var accounts = new List<AccountDto>();

			var featureFlags = await _UnitOfWork.FeatureFlag.AsNoTracking().ToListAsync();
			var featureFlagProducts = await _UnitOfWork.FeatureFlagProduct.AsNoTracking().ToListAsync();

			AccountEntity accountEntity = null;
			foreach (var dbAccount in dbAccounts)
			{
				foreach (var product in dbAccount.Product)
				{
					// This is cleared for each product, so a missing online account name never
					// reuses the previous product's record.
					accountEntity = null;
					if (!string.IsNullOrWhiteSpace(product.OnlineAccountName))
					{
						accountEntity = _gateway.GetItemCosmo<AccountEntity>(product.OnlineAccountName);
					}
					// Without a database, the placeholder text is used; otherwise the value is the
					// name plus the status, such as "X (Active)".
					var databaseName = product.Database == null ? " * Geen * " : $"{product.Database.DatabaseName} ({product.Database.Status.ToString()})";
					// These links are for this product only; the deferred query is re-run for each
					// flag tested below.
					var ff = featureFlagProducts.Where(f => f.ProductID == product.ID);

					var cleinSideKeys = new List<ClientSideKey>();
					if (!string.IsNullOrWhiteSpace(accountEntity?.ClientSideKeys))
					{
						cleinSideKeys = JsonConvert.DeserializeObject<IEnumerable<ClientSideKey>>(accountEntity?.ClientSideKeys).ToList();
					}
					// An empty key is appended every time, so one stored key yields two entries
					// and a missing record yields one.
					cleinSideKeys.Add(new ClientSideKey());

					var contentApiKeys = new List<ContentApiKey>();
					if (!string.IsNullOrWhiteSpace(accountEntity?.ContentApiKeys))
					{
						contentApiKeys = JsonConvert.DeserializeObject<IEnumerable<ContentApiKey>>(accountEntity?.ContentApiKeys).ToList();
					}
					// In the same way, the content API key array always ends with one blank entry.
					contentApiKeys.Add(new ContentApiKey());

					// AccountExists shows whether the gateway returned a record; without one, the
					// other record fields default to null, false or pricing model 0. A flag is
					// included when it is linked to this product or its AllEnabled is true.
					accounts.Add(new AccountDto()
					{
						Name = dbAccount.Name,
						MainUsername = dbAccount.UserIdentity.SingleOrDefault(u => u.IsMainUser)?.Username,
						NumberOfAccommodations = product.NumberOfAccommodations,
						ProductName = product.Name,
						Product = (Garrofen.Business.Interfaces.GarrofenModule)product.Products,
						ProductId = product.ID,
						ValidUntil = product.ValidUntil,
						Id = dbAccount.ID,
						DatabaseName = databaseName,
						DatabaseId = product.DatabaseID,
						AccountName = product.OnlineAccountName,
						AccountExists = accountEntity != null,
						AtLeisurePartnerCode = accountEntity?.AtLeisurePartnerCode,
						AutoTasks = accountEntity?.AutoTasks ?? false,
						BookingComHotelCodes = accountEntity?.BookingComHotelCodes,
						AirbnbCodes = accountEntity?.AirbnbCodes,
						BookingComPricingModel = (BookingComPricingModel)(accountEntity?.BookingComPricingModel ?? 0),
						LightspeedActief = accountEntity == null ? false : !accountEntity.LightspeedToken.IsNullOrEmptyOrWhiteSpace(),
						LightspeedAccessCode = accountEntity?.LightspeedToken,
						LightspeedBusinessId = accountEntity?.LightspeedBusinessId,
						Password = accountEntity?.Password,
						TapkeyOwnerId = accountEntity?.TapkeyOwnerId,
						TorCodes = accountEntity?.TorCodes,
						IsBookingComActive = accountEntity?.IsBookingComActive ?? false,
						ClientSideKeys = cleinSideKeys.ToArray(),
						ContentApiKeys = contentApiKeys.ToArray(),
						ImportChannels = accountEntity?.ImportTor ?? false,
						Server = accountEntity?.Server,
						FeatureFlags = (from f in featureFlags
										where ff.Any(x => x.FeatureFlagID == f.ID) || f.AllEnabled == true
										select f.Name).ToList(),
						AllFlags = featureFlags.Select(f => f.Name).ToList()
					});
				}
			}
			// There is one row per product, so accounts with no products add nothing.
			return accounts;
		}
	}
}

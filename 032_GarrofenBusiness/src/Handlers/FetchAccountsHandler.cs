/*
 * Builds a flat list of account rows, one per product of every account, by joining relational data
 * with a record fetched from the account storage-table gateway. Handle first loads all accounts,
 * feature flags and feature-flag-to-product links. It then walks each account's products and
 * fetches that product's gateway record by its online account name. JSON key lists on that record
 * are deserialized, and each list gets one extra empty entry. Feature flag names are matched to
 * each product through the link table.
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
using Z.EntityFramework.Plus;
using Garrofen.Shared;
namespace Garrofen.Business.Handlers
{
	public class FetchAccountsHandler : IHandle<FetchAccountsRequest, List<AccountDto>>
	{
		// Fields
		private readonly ILog _log;
		private readonly IServicesUnitOfWork _UnitOfWork;
		private readonly IStorageTableGateway _gateway;

		// Constructors
		public FetchAccountsHandler(IServicesUnitOfWork unitOfWork, IStorageTableGatewayProvider gatewayProvider)
		{
			_UnitOfWork = unitOfWork;
			// The gateway is resolved once, for the Account table type, and is reused for every
			// lookup in Handle.
			_gateway = gatewayProvider.GetGateway(StorageTableGatewayType.Account);
			_log = LogManager.GetLogger(GetType());
		}

		// Methods
		public List<AccountDto> Handle(FetchAccountsRequest message)
		{
			// Loads user identities and the product-to-database path together with the accounts,
			// so the loop reads dbAccount.UserIdentity, Product and Product.Database from memory.
			var dbAccounts = _UnitOfWork.Account
				.IncludeOptimized(x => x.UserIdentity)
				.IncludeOptimizedByPath("Product.Database")
				.ToList();

			var accounts = new List<AccountDto>();

			var featureFlags = _UnitOfWork.FeatureFlag.AsNoTracking().ToList();
			var featureFlagProducts = _UnitOfWork.FeatureFlagProduct.AsNoTracking().ToList();

			AccountEntity accountEntity = null;
			foreach (var dbAccount in dbAccounts)
			{
				foreach (var product in dbAccount.Product)
				{
					// This is reset for each product, so a previous product's record never carries
					// over when this product has no online account name.
					accountEntity = null;
					if (!string.IsNullOrWhiteSpace(product.OnlineAccountName))
					{
						accountEntity = _gateway.GetItemCosmo<AccountEntity>(product.OnlineAccountName);
					}
					// A product with no database gets the fixed placeholder text; otherwise the
					// value is the name followed by the status in parentheses, such as "X
					// (Active)".
					var databaseName = product.Database == null ? " * Geen * " : $"{product.Database.DatabaseName} ({product.Database.Status.ToString()})";
					// The query is deferred, so it is re-filtered for every flag tested in the
					// FeatureFlags query below.
					var ff = featureFlagProducts.Where(f => f.ProductID == product.ID);

					var cleinSideKeys = new List<ClientSideKey>();
					if (!string.IsNullOrWhiteSpace(accountEntity?.ClientSideKeys))
					{
						cleinSideKeys = JsonConvert.DeserializeObject<IEnumerable<ClientSideKey>>(accountEntity?.ClientSideKeys).ToList();
					}
					// An empty key is always appended, so the array has at least one entry even
					// without a record; two stored keys give three.
					cleinSideKeys.Add(new ClientSideKey());

					var contentApiKeys = new List<ContentApiKey>();
					if (!string.IsNullOrWhiteSpace(accountEntity?.ContentApiKeys))
					{
						contentApiKeys = JsonConvert.DeserializeObject<IEnumerable<ContentApiKey>>(accountEntity?.ContentApiKeys).ToList();
					}
					contentApiKeys.Add(new ContentApiKey());

					// When no record was found, AccountExists is false and the fields taken from
					// the record fall back to null, false or pricing model 0. SingleOrDefault
					// throws if an account has more than one main user.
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
										where ff.Any(x => x.FeatureFlagID == f.ID)
										select f.Name).ToList()
					});
				}
			}
			// An account without products adds no rows, and the list is empty if there are no
			// accounts.
			return accounts;
		}
	}
}

/*
 * Builds an AccountDto for a user name and database ID. Handle first checks that the user is
 * linked to the requested database, then loads the account whose product sits on that database. It
 * reads optional online settings for that product from the account storage table and combines them
 * with the product's feature flags. The storage gateway is resolved once in the constructor and
 * shared by every call.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Security.Authentication;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Gateways;
using Garrofen.Data.Interfaces;
using Garrofen.Gateways.Interfaces.StorageTable;
using Garrofen.Messaging.Interfaces;
using Garrofen.Services.DbModel;
using Newtonsoft.Json;
using ServiceStack.Logging;
using Z.EntityFramework.Plus;
using Garrofen.Shared;

namespace Garrofen.Business.Handlers
{
    public class GetAccountRequestHandler : IHandleAsync<GetAccountRequest, AccountDto>
    {
        private readonly ILog _log;
        private readonly IServicesUnitOfWork _UnitOfWork;
        private readonly IStorageTableGateway _gateway;

        public GetAccountRequestHandler(IServicesUnitOfWork unitOfWork,
            IStorageTableGatewayProvider gatewayProvider)
        {
            _UnitOfWork = unitOfWork;
            // The gateway is fixed to the Account table type, so every GetItemCosmo lookup in
            // Handle reads account entities.
            _gateway = gatewayProvider.GetGateway(StorageTableGatewayType.Account);
            _log = LogManager.GetLogger(GetType());
        }

        public async Task<AccountDto> Handle(GetAccountRequest message)
        {
            // Uses the default EndsWith, which is case-sensitive. When it is true, the Where
            // predicate below matches every user, so the allowed list holds every database linked
            // to any user.
            var isGarrofenUser = message.UserName.EndsWith("@garrofen.nl");

            var userDatabases = await _UnitOfWork.User
                .IncludeOptimizedByPath(nameof(UserIdentity.UserDatabase))
                .AsNoTracking()
                .Where(u => u.Username == message.UserName || isGarrofenUser)
                .SelectMany(x => x.UserDatabase)
                .Select(x => x.DatabaseID)
                .Distinct()
                .ToListAsync();

            // Throws if the requested database is not linked, including when the user has no
            // databases and the list is empty.
            if (!userDatabases.Contains(message.DatabaseId))
            {
                throw new AuthenticationException();
            }
            
            var accountQueryable = _UnitOfWork.Account.IncludeOptimized(a => a.UserIdentity)
                .IncludeOptimizedByPath("Product.Database");

            // SingleOrDefaultAsync throws when more than one account has a product on this
            // database, and gives null when none has.
            var account = await accountQueryable
                .Where(x => x.Product.Select(y => y.DatabaseID).Contains(message.DatabaseId))
                .SingleOrDefaultAsync();

            var product = account.Product.SingleOrDefault(y => y.DatabaseID == message.DatabaseId);

            // Reads every flag and every flag-product link into memory and filters them there.
            var featureFlags = _UnitOfWork.FeatureFlag.AsNoTracking().ToList();
            var featureFlagProducts = _UnitOfWork.FeatureFlagProduct.AsNoTracking().ToList();
            // Deferred sequence that holds only the links for this product. It is enumerated again
            // for each flag in the FeatureFlags projection below.
            var ff = featureFlagProducts.Where(f => f.ProductID == product.ID);
            
            AccountEntity acc = null;
            // Without an online account name there is no storage lookup. acc stays null, so
            // AccountExists is false and every field copied from acc falls back to null, false or
            // 0.
            if (!String.IsNullOrWhiteSpace(product.OnlineAccountName))
            {
                acc = _gateway.GetItemCosmo<AccountEntity>(product.OnlineAccountName);
            }

            var keys = new List<ClientSideKey>();
            if (!string.IsNullOrWhiteSpace(acc?.ClientSideKeys))
            {
                keys = JsonConvert.DeserializeObject<IEnumerable<ClientSideKey>>(acc?.ClientSideKeys).ToList();
            }
            // After the stored keys, one default-constructed key is always appended. For example,
            // two stored keys give three entries, and no stored keys give one.
            keys.Add(new ClientSideKey());

            var contentKeys = new List<ContentApiKey>();
            if (!string.IsNullOrWhiteSpace(acc?.ContentApiKeys))
            {
                contentKeys = JsonConvert.DeserializeObject<IEnumerable<ContentApiKey>>(acc?.ContentApiKeys).ToList();
            }
            // Same pattern as the client-side keys: the stored content keys, then one default
            // ContentApiKey.
            contentKeys.Add(new ContentApiKey());

            // FeatureFlags lists a flag when it is linked to this product or has AllEnabled set.
            // AllFlags lists every flag name. Passing a null token makes LightspeedActief false,
            // because null == false is false.
            var aDto = new AccountDto
            {
                Id = account.ID,
                Name = account.Name,
                MainUsername = account.UserIdentity.SingleOrDefault(u => u.IsMainUser).Username,
                NumberOfAccommodations = product.NumberOfAccommodations,
                ProductName = product.Name,
                Product = (Garrofen.Business.Interfaces.GarrofenModule)product.Products,
                ProductId = product.ID,
                ValidUntil = product.ValidUntil,
                DatabaseName = product.Database.DatabaseName,
                DatabaseId = product.DatabaseID,
                AccountName = product.OnlineAccountName,
                AccountExists = acc != null,
                AtLeisurePartnerCode = acc?.AtLeisurePartnerCode,
                AutoTasks = acc?.AutoTasks ?? false,
                BookingComHotelCodes = acc?.BookingComHotelCodes,
                AirbnbCodes = acc?.AirbnbCodes,
                BookingComPricingModel = (BookingComPricingModel)(acc?.BookingComPricingModel ?? 0),
                TorCodes = acc?.TorCodes,
                LightspeedActief = acc?.LightspeedToken.IsNullOrEmptyOrWhiteSpace() == false,
                LightspeedAccessCode = acc?.LightspeedToken,
                LightspeedBusinessId = acc?.LightspeedBusinessId,
                TapkeyOwnerId = acc?.TapkeyOwnerId,
                IsBookingComActive = acc?.IsBookingComActive ?? false,
                ClientSideKeys = keys.ToArray(),
                ContentApiKeys = contentKeys.ToArray(),
                ImportChannels = acc?.ImportTor ?? false,
                Server = acc?.Server,
                Password = acc?.Password,
                FeatureFlags = featureFlags.Where(f => ff.Any(x => x.FeatureFlagID == f.ID) || f.AllEnabled).Select(f => f.Name).ToList(),
                AllFlags = featureFlags.Select(f => f.Name).ToList()
            };

            return aDto;
        }
    }
}

/*
 * Saves an admin edit of an account. It loads the account or creates a new one, makes sure it has
 * a main user, and finds or creates the product the request names. It updates that product's
 * fields and brings its feature-flag links in line with the requested flag names. After one commit
 * it compares JSON snapshots of the product taken before and after the edit, and mails a summary
 * if they differ. When the request carries an online account name, it then creates or updates a
 * matching entity through the storage table gateway, and creating one also sets up blob and table
 * storage under that name.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Gateways;
using Garrofen.Data.Interfaces;
using Garrofen.Gateways.Interfaces.StorageTable;
using Garrofen.Messaging.Interfaces;
using Garrofen.Services.DbModel;
using Newtonsoft.Json;
using ServiceStack;
using ServiceStack.Logging;
using ServiceStack.Text;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Threading.Tasks;
using Z.EntityFramework.Plus;
using Product = Garrofen.Services.DbModel.Product;
using UserType = Garrofen.Services.DbModel.UserType;

namespace Garrofen.Business.Handlers
{
    public class EditAccountHandler : IHandleAsync<EditAccountRequest>
    {
        private readonly ILog _log;
        private readonly IServicesUnitOfWork _UnitOfWork;
        private readonly IStorageTableGateway _storageTableGateway;
        private readonly IStorageCreator _storageCreator;
        private readonly IEmailController _emailController;

        public EditAccountHandler(
            IServicesUnitOfWork unitOfWork,
            IStorageTableGatewayProvider storageTableGatewayProvider,
            IStorageCreator storageCreator,
            IEmailController emailController
            )
        {
            // The gateway is resolved once here, and every table read and write in Handle goes
            // through it.
            _storageTableGateway = storageTableGatewayProvider.GetGateway(StorageTableGatewayType.StorageTable);
            _storageCreator = storageCreator;
            _UnitOfWork = unitOfWork;
            _emailController = emailController;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task Handle(EditAccountRequest message)
        {
            _log.Info("AddAccountHandler", new { message.Account.Id, message.Account.AccountName });

            var sb = new StringBuilder();
            // An Id of 0 builds a new Account. Any other Id must match exactly one account, or
            // Single throws. Product.Database and UserIdentity are loaded up front because later
            // steps read product.Database and the users.
            Account account = message.Account.Id == 0 ? new Account() : _UnitOfWork.Account.IncludeOptimizedByPath("Product.Database").IncludeOptimizedByPath("UserIdentity").Single(a => a.ID == message.Account.Id);

            account.Name = message.Account.Name;

            sb.AppendLine("Account: " + account.Name + Environment.NewLine);

            UserIdentity? adminUser = null;

            // An account with no users gets a new main user with the requested username. An
            // existing account must have exactly one IsMainUser user, or Single throws.
            if (account.UserIdentity == null || !account.UserIdentity.Any())
            {
                adminUser = new UserIdentity();
                adminUser.Account = account;
                adminUser.IsMainUser = true;
                adminUser.Password = string.IsNullOrWhiteSpace(adminUser.Password) ? "TEMP" : adminUser.Password;
                adminUser.Username = message.Account.MainUsername;
                adminUser.UserType = UserType.ReserveringUsers;
                account.UserIdentity.Add(adminUser);
            }
            else
            {
                adminUser = account.UserIdentity.Single(a => a.IsMainUser);
            }

            Product product;

            // The product is looked up by the requested ProductId within this account only. If
            // nothing matches, for example on a new account, a new product is attached rather than
            // failing.
            if (account.Product == null || !account.Product.Any(p => p.ID == message.Account.ProductId))
            {
                product = new Product();
                account.Product.Add(product);
            }
            else
            {
                product = account.Product.FirstOrDefault(p => p.ID == message.Account.ProductId);
            }

            // This is a snapshot of the product before any edits. It is compared with the product
            // after commit to decide whether to send mail.
            string json = product.ToJson().IndentJson();

            // This is true when the product already had an online account name before this edit.
            // It later decides whether an existing storage entity is updated.
            var accessTokenChanged = !string.IsNullOrWhiteSpace(product.OnlineAccountName);

            // A blank AccountName leaves the stored name unchanged.
            if (!string.IsNullOrWhiteSpace(message.Account.AccountName))
            {
                product.OnlineAccountName = message.Account.AccountName;
            }
            product.Account = account;
            product.NumberOfAccommodations = message.Account.NumberOfAccommodations;
            product.Name = message.Account.ProductName;
            product.Products = (int)message.Account.Product;
            product.ValidUntil = message.Account.ValidUntil;

            //individual features for this account

            var flagsPool = _UnitOfWork.FeatureFlag.FindAll();

            // These are the links currently stored for this product, joined to the flag
            // definitions and matched by FeatureFlagID.
            var currentFlags = _UnitOfWork.FeatureFlag.FindAll().Join(_UnitOfWork.FeatureFlagProduct.FindAll(), f => f.ID, fp => fp.FeatureFlagID, (f, fp) => new { f, fp }).Where(h => h.fp.ProductID == product.ID).Select(h => h.fp).ToList();

            // Requested names are matched to flag definitions, and names with no definition are
            // dropped.
            var newFlags = flagsPool.Where(f => message.Account.FeatureFlags.Contains(f.Name)).ToList();

            // With stored flags {1,2} and requested {2,3}, link 1 is removed, flag 3 is added and
            // link 2 is kept. Both queries are evaluated lazily, inside the loops below.
            var removeFlags = currentFlags.Where(f => !newFlags.Any(n => n.ID == f.FeatureFlagID));
            var addFlags = newFlags.Where(n => !currentFlags.Any(c => c.FeatureFlagID == n.ID));

            foreach (var f in removeFlags)
            {
                _UnitOfWork.FeatureFlagProduct.Remove(f);
            }

            foreach (var n in addFlags)
            {
                // New links are created already enabled.
                _UnitOfWork.FeatureFlagProduct.Add(new FeatureFlagProduct
                {
                    FeatureFlagID = n.ID,
                    ProductID = product.ID,
                    Enabled = true
                });
            }

            _UnitOfWork.Account.Update(account);
            _UnitOfWork.User.Update(adminUser);
            _UnitOfWork.Product.Update(product);

            // One commit persists the account, user, product and flag-link changes together.
            await _UnitOfWork.CommitAsync();

            // The mail body holds who made the change, the product name, the new JSON and the
            // original JSON.
            if (json != product.ToJson().IndentJson())
            {
                sb.AppendLine($"Aangepast door: {message.ChangedByUserName}" + Environment.NewLine);
                sb.AppendLine("Product: " + product.Name + Environment.NewLine);
                sb.AppendLine($"Product: {product.ToJson().IndentJson()}" + Environment.NewLine + Environment.NewLine);
                sb.AppendLine("Orgineel: " + json + Environment.NewLine);
                _emailController.SendMail("licences@vendor.example", "Licentie aangepast via beheer", sb.ToString());
            }

            // Without an online account name there is no storage entity to create or update.
            if (string.IsNullOrWhiteSpace(message.Account.AccountName))
            {
                return;
            }

            // The storage entity is looked up by the online account name.
            var account_entity = await _storageTableGateway.GetItemCosmoAsync<AccountEntity>(message.Account.AccountName);
            
            if (account_entity is null)
            {
                // For a name seen for the first time, the new entity points at the product's
                // database server and name and gets a generated password. This step reads
                // product.Database, so that navigation must be present.
                account_entity = new()
                {
                    AccountID = 1,
                    AutoTasks = false,
                    Database = product.Database.DatabaseName,
                    ImportTor = false,
                    Password = Password.Generate(16, 16),
                    Server = product.Database.Server,
                    RowKey = message.Account.AccountName
                };

                await _storageTableGateway.AddItemCosmoAsync(account_entity);

                // Blob and table storage are created only together with a new entity, under the
                // same name as its RowKey.
                _storageCreator.CreateBlobStorage(message.Account.AccountName, true);
                _storageCreator.CreateTableStorage(message.Account.AccountName);
            }
            else
            {
                // An existing entity is updated only when the product already had an online
                // account name before this edit. Otherwise the handler stops here.
                if (!accessTokenChanged)
                {
                    return;
                }

                // Only key pairs with both parts set are kept. ContentApiKeys may be null in the
                // request, and that case is carried through as null.
                var clientSideKeys = message.Account.ClientSideKeys.Where(x => x.Host != null && x.Key != null);
                var contentApiKeys = message.Account.ContentApiKeys == null ? null : message.Account.ContentApiKeys.Where(x => x.SubscriptionKey != null && x.ApiKey != null);

                account_entity.AtLeisurePartnerCode = message.Account.AtLeisurePartnerCode;
                account_entity.AutoTasks = message.Account.AutoTasks;
                account_entity.BookingComHotelCodes = message.Account.BookingComHotelCodes;
                account_entity.AirbnbCodes = message.Account.AirbnbCodes;
                account_entity.BookingComPricingModel = (int)message.Account.BookingComPricingModel;
                account_entity.TorCodes = message.Account.TorCodes;
                account_entity.IsBookingComActive = message.Account.IsBookingComActive;
                account_entity.LightspeedBusinessId = message.Account.LightspeedBusinessId;
                account_entity.TapkeyOwnerId = message.Account.TapkeyOwnerId;
                // An empty set of keys is stored as null rather than as an empty JSON array.
                account_entity.ClientSideKeys = clientSideKeys.Count() == 0 ? null : JsonConvert.SerializeObject(clientSideKeys);
                account_entity.ContentApiKeys = contentApiKeys == null || contentApiKeys.Count() == 0 ? null : JsonConvert.SerializeObject(contentApiKeys);
                account_entity.ImportTor = message.Account.ImportChannels;
                account_entity.Server = message.Account.Server;

                // This writes the changed fields back to the existing entity.
                await _storageTableGateway.UpdateItemCosmoAsync(account_entity);
            }
        }

    }
}

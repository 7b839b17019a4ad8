/*
 * Authenticates a user and builds the databases, with their feature flags, that the login result
 * carries. The match uses the lowered username and the encrypted password, and a miss returns
 * Result false. Users with the internal domain suffix also get every stored database except ID 34.
 * Only databases with at least one product are returned. Each database's flags come from
 * FeatureFlag, narrowed to flags enabled for all or for its first product.
 */
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.Services.DbModel;
using System.Data.Entity;
using Garrofen.Shared;
using Microsoft.Extensions.Configuration;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class LoginHandler : IHandleAsync<LoginRequest, LoginResult>
    {
        private readonly ILog _log;
        private readonly IServicesUnitOfWork _UnitOfWork;
        private readonly ILicenceController _licenceController;
        private readonly IConfiguration _configuration;

        public LoginHandler(IServicesUnitOfWork unitOfWork, ILicenceController licenceController, IConfiguration configuration)
        {
            _UnitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
            _licenceController = licenceController;
            _configuration = configuration;
        }

        public async Task<LoginResult> Handle(LoginRequest message)
        {
            _log.Info("LoginHandler");
            string pass = Cryptography.Encrypt(message.Password);
            //hier moet lijst van databases gemaakt worden ongeacht of het garrofen superuser is
            var isInternSuperUser = message.UserName.EndsWith("@garrofen.example");

            var user = await _UnitOfWork.User.IncludeOptimizedByPath(nameof(UserIdentity.UserDatabase) + "." + nameof(UserDatabase.DB) + ".Product")
                      .Where(u => u.Username.ToLower() == message.UserName.ToLower() && u.Password == pass)
                      .Select(u => u)
                      .SingleOrDefaultAsync();
            if (user == null) return new LoginResult() { Result = false };

            var dbs = user.UserDatabase.Select(ud => ud.DB).ToList();

            if (isInternSuperUser)
            {
                var databases = await _UnitOfWork.Database.FindAll().ToListAsync();
                // Except drops databases equal to ones already linked, and Concat then appends the
                // linked ones, so linked databases come last. ID 34 stays only if the user is
                // linked to it.
                dbs = databases.Where(d => d.ID != 34).Except(dbs).Concat(dbs).ToList();
            }

            var result = new LoginResult() { Result = true };

            //Filter off databases without products
            result.Databases = dbs.Where(x => x.Product.Any()).Select(item =>
            {
                var products = item.Product.Select(p => p.ID).ToList();

                // The key is read under "gmail-api " plus the database name. It appears in the
                // output only if a gmail-api flag survives the filter below.
                var gmailkey = FeatureFlag.GetValue("gmail-api " + item.DatabaseName, "apikey");

                return new DatabaseDto
                {
                    Name = item.DatabaseName,
                    Server = item.Server,
                    DisplayName = item.DisplayName,
                    Flags = FeatureFlag.FlagsFor(item.ID, FeatureFlag.FilterType.Server).Where(f => f.AllEnabled || f.fp.ProductID == item.Product.First().ID).Select(f =>
                    {
                        // The gmail-api flag is returned as "gmail-api:" followed by the key, and
                        // other flags by name only.
                        return f.Name == "gmail-api" ? "gmail-api:" + gmailkey : f.Name;
                    }).ToList()
                };
            }).ToList();

            return result;
        }
    }
}

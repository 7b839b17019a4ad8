/*
 * Reports, and on request toggles, whether user ID 1 has access to a database. The caller must
 * prove ownership first: username and encrypted password must match a user already linked to
 * DatabaseId, or false comes back with nothing changed. User 1's link is read untracked. With
 * ChangeAccess set, the link is added when missing or removed when present, then committed. The
 * return value is the access state after the call.
 */
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.Services.DbModel;
using Garrofen.Shared;
using System.Linq;
using System.Threading.Tasks;
using System.Data.Entity;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class GiveSupportAccessHandler : IHandleAsync<GiveSupportAccessRequest, bool>
    {
        private readonly IServicesUnitOfWork _UnitOfWork;
        private readonly ILog _log;
        private const int userId = 1;

        public GiveSupportAccessHandler(IServicesUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task<bool> Handle(GiveSupportAccessRequest message)
        {
            _log.Info("GiveSupportAccessHandler");
            // The encrypted form is compared with the stored Password column, so stored passwords
            // must hold that same form.
            string pass = Cryptography.Encrypt(message.Password);
            var result = false;
            var user = await _UnitOfWork.User.IncludeOptimizedByPath(nameof(UserIdentity.UserDatabase)).Where(u => u.Username == message.UserName && u.Password == pass).Select(u => u).FirstOrDefaultAsync();
            if (user == null || !user.UserDatabase.Any(u => u.DatabaseID == message.DatabaseId)) return false;
            var ondersteuningPermission = await _UnitOfWork.UserDatabase.AsNoTracking().Where(u => u.UserID == userId && u.DatabaseID == message.DatabaseId).FirstOrDefaultAsync();
            result = ondersteuningPermission != null;
            // Example: a link exists and ChangeAccess is true, so the link is removed and false is
            // returned. With ChangeAccess false, the same call returns true and writes nothing.
            if (message.ChangeAccess)
            {
                if (ondersteuningPermission == null)
                {
                    _UnitOfWork.UserDatabase.Add(new UserDatabase { DatabaseID = message.DatabaseId, UserID = userId });
                    result = true;
                }
                else
                {
                    _UnitOfWork.UserDatabase.Remove(ondersteuningPermission);
                    result = false;
                }
                await _UnitOfWork.CommitAsync();
            }
            return result;
        }
    }
}

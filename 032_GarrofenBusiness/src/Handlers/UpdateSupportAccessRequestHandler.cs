/*
 * Reports, and on request toggles, whether the account with GarrofenSupportUserId has access to a
 * database. The caller is identified by username alone, with no password, and must already be
 * linked to DatabaseId, or false comes back and nothing is written. The existing support link is
 * read untracked and is added or removed only when ChangeAccess is set, followed by one commit.
 */
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.Services.DbModel;
using System.Data.Entity;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class UpdateSupportAccessRequestHandler : IHandleAsync<UpdateSupportAccessRequest, bool>
    {
        private readonly IServicesUnitOfWork _unitOfWork;
        private readonly ILog _log;
        private const int GarrofenSupportUserId = 1;

        public UpdateSupportAccessRequestHandler(IServicesUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task<bool> Handle(UpdateSupportAccessRequest message)
        {
            _log.Info("UpdateSupportAccessRequestHandler");
            var result = false;
            //Check of gebruiker inlog gegevens in orde is
            var user = await _unitOfWork.User.IncludeOptimizedByPath(nameof(UserIdentity.UserDatabase)).Where(u => u.Username == message.UserName).Select(u => u).FirstOrDefaultAsync();
            // An unknown user and a user without a link to the database give the same false as a
            // missing support link, so callers cannot tell these cases apart.
            if (user == null || !user.UserDatabase.Any(u => u.DatabaseID == message.DatabaseId)) return false;
            // Check of ondersteuning al toegang heeft tot de database
            var ondersteuningPermission = await _unitOfWork.UserDatabase.AsNoTracking().Where(u => u.UserID == GarrofenSupportUserId && u.DatabaseID == message.DatabaseId).FirstOrDefaultAsync();
            // Example: a link exists and ChangeAccess is false, so true is returned unchanged.
            // With ChangeAccess true, the link is removed and false is returned.
            result = ondersteuningPermission != null;
            //pas toegang toe indien gevraagd
            if (message.ChangeAccess)
            {
                if (ondersteuningPermission == null)
                {
                    _unitOfWork.UserDatabase.Add(new UserDatabase { DatabaseID = message.DatabaseId, UserID = GarrofenSupportUserId });
                    result = true;
                }
                else
                {
                    _unitOfWork.UserDatabase.Remove(ondersteuningPermission);
                    result = false;
                }
                // The add or remove takes effect only through this commit, and nothing is written
                // when ChangeAccess is false.
                await _unitOfWork.CommitAsync();
            }
            return result;
        }
    }
}

/*
 * Changes a user's stored password and reports expected failures as ChangePasswordResult codes
 * instead of throwing. A mismatched confirmation is checked first, then a length of at least 8
 * characters. The user is then found by username and, except on the Auth0 path, by the encrypted
 * original password. That match only succeeds when encrypting the original gives exactly the
 * stored string. The new password is encrypted the same way before it is saved.
 */
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.Services.DbModel;
using Garrofen.Shared;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class ChangePasswordHandler : IHandleAsync<ChangePasswordRequest, ChangePasswordResult>
    {
        private readonly ILog _log;
        private readonly IServicesUnitOfWork _UnitOfWork;

        public ChangePasswordHandler(IServicesUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task<ChangePasswordResult> Handle(ChangePasswordRequest message)
        {
            _log.Info("MasterLoginHandler");

            if (message.NewPassword != message.NewPasswordConfirm)
            {
                return ChangePasswordResult.ConformationPasswordWrong;
            }

            // Length counts characters: a 7-character password that matches its confirmation still
            // returns NewPasswordTooShort.
            if (message.NewPassword.Length < 8)
            {
                return ChangePasswordResult.NewPasswordTooShort;
            }

            string password = Cryptography.Encrypt(message.OriginalPassword);
            UserIdentity user = null;
            // Auth0 requests are matched on email alone, so the original password is not checked
            // for them.
            if (message.fromAuth0)
            {
                user = await _UnitOfWork.User.FindWhere(u => u.Username == message.Email).FirstOrDefaultAsync();
            }
            else
            {
                user = await _UnitOfWork.User.FindWhere(u => u.Username == message.Email && u.Password == password).FirstOrDefaultAsync();
            }
            if (user == null)
            {
                return ChangePasswordResult.OriginalPasswordWrong; // Original password not valid
            }

            // Storing the new password in the same encrypted form keeps it comparable by the
            // lookup above on the next change.
            string newPassword = Cryptography.Encrypt(message.NewPassword);
            user.Password = newPassword;
            _UnitOfWork.User.Update(user);
            await _UnitOfWork.CommitAsync();

            return ChangePasswordResult.Success;
        }
    }
}

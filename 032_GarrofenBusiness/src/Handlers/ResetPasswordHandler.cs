/*
 * Resets a forgotten password. The user whose username equals the given email gets a newly
 * generated password, which is stored encrypted, and the new password is mailed in plain text to
 * that address. An unknown address returns EmailAdressUnknown and changes nothing.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.Shared;
using ServiceStack.Logging;
using System;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers
{
    public class ResetPasswordHandler : IHandleAsync<ResetPasswordRequest, ResetPasswordResult>
    {
        private readonly ILog _log;
        private readonly IServicesUnitOfWork _UnitOfWork;
        private readonly IEmailController _emailController;

        public ResetPasswordHandler(IServicesUnitOfWork unitOfWork, IEmailController emailController)
        {
            _emailController = emailController;
            _UnitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task<ResetPasswordResult> Handle(ResetPasswordRequest message)
        {
            _log.Info("ResetPasswordHandler");

            // The lookup is synchronous, and the username must equal the email exactly as given.
            var user = _UnitOfWork.User.FindWhere(u => u.Username == message.Email).FirstOrDefault();
            if (user == null)
            {
                return ResetPasswordResult.EmailAdressUnknown;
            }

            var password = Password.Generate(8, 12);
            user.Password = Cryptography.Encrypt(password);
            _UnitOfWork.User.Update(user);
            // The commit comes before the mail, so a failed send still leaves the new password
            // stored.
            await _UnitOfWork.CommitAsync();

            _emailController.SendMail(message.Email, "Uw nieuwe wachtwoord voor Garrofen", "Geachte heer/mevrouw," + Environment.NewLine + "U heeft ons gevraagd om een nieuw wachtwoord." + Environment.NewLine + "Uw nieuwe wachtwoord is: " + password + Environment.NewLine + "Wijzig uw wachtwoord nadat u heeft ingelogd." + Environment.NewLine + Environment.NewLine + "Met vriendelijke groet," + Environment.NewLine + "Garrofen");

            // Success is returned once SendMail returns, and its outcome is not checked.
            return ResetPasswordResult.Success;
        }
    }
}

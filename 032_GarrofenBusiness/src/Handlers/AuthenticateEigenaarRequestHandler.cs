/*
 * Checks a customer login and returns the matching customer ID. A blank or whitespace-only
 * username or password returns null at once. Otherwise the password is encrypted and the Klant
 * table is searched for a row that is not deleted, whose trimmed email matches the trimmed
 * username through SQL LIKE, and whose Wachtwoord equals the plain password or whose Password
 * equals the encrypted one.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Shared;
using System.Data.Entity;

namespace Garrofen.Business.Handlers
{
    public class AuthenticateEigenaarRequestHandler : IHandleAsync<AuthenticateEigenaarRequest, int?>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _UnitOfWork;

        public AuthenticateEigenaarRequestHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;

            _log = LogManager.GetLogger(GetType());
        }

        public async Task<int?> Handle(AuthenticateEigenaarRequest message)
        {
            _log.Info("AuthenticateEigenaarRequestHandler", new { message.Username });

            if (string.IsNullOrWhiteSpace(message.Username?.Trim()) || string.IsNullOrWhiteSpace(message.Password?.Trim()))
            {
                return null;
            }

            string password = Cryptography.Encrypt(message.Password);

            int id = await _UnitOfWork.Klant.AsNoTracking()
                .Where(k => DbFunctions.Like(k.Email.Trim(), message.Username.Trim())
                    && (k.Wachtwoord == message.Password || k.Password == password)
                    && k.IsDeleted == null)
                .Select(k => k.ID)
                .FirstOrDefaultAsync();

            // When no row matches, FirstOrDefaultAsync yields 0 for the int, so the caller
            // receives 0 rather than null.
            return id;
        }
    }
}

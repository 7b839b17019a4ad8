/*
 * Checks a username and encrypted password and returns only the matching user's type, cast to the
 * business UserType. No user record is returned.
 */
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.Services.DbModel;
using Garrofen.Shared;
using System.Data.Entity;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class MasterLoginHandler : IHandleAsync<MasterLoginRequest, Garrofen.Business.Interfaces.UserType>
    {
        private readonly ILog _log;
        private readonly IServicesUnitOfWork _UnitOfWork;
        public MasterLoginHandler(IServicesUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task<Garrofen.Business.Interfaces.UserType> Handle(MasterLoginRequest message)
        {
            _log.Info("MasterLoginHandler");
            string pass = Cryptography.Encrypt(message.Password);
            // The username is compared as given, and only the UserType column is read. No match
            // yields that field's default value, and more than one match makes
            // SingleOrDefaultAsync throw.
            var user = await _UnitOfWork.User.AsNoTracking().Where(u => u.Username == message.UserName && u.Password == pass).Select(u => u.UserType).SingleOrDefaultAsync();

            return (Garrofen.Business.Interfaces.UserType)user;
        }
    }
}

/*
 * Marks the customer whose stored EmailVerificationCode equals the request's code as verified,
 * commits, and returns true. It returns false when no record matches. The codes are the Guid
 * strings issued by CheckUserEmailVerifiedHandler.
 */
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using System.Linq;

namespace Garrofen.Business.Handlers.API
{
    public class VerifyUserHandler : IHandle<VerifyUser, bool>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _UnitOfWork;

        public VerifyUserHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public bool Handle(VerifyUser message)
        {

            // Only the first matching record is updated.
            var klant = _UnitOfWork.Klant.FirstOrDefault(k => k.EmailVerificationCode == message.VerificationCode);

            if (klant == null)
            {
                return false;
            }

            klant.EmailVerified = true;
            _UnitOfWork.Klant.Update(klant);
            _UnitOfWork.Commit();

            return true;
        }
    }
}

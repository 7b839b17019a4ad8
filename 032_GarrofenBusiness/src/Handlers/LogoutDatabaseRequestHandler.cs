using System.Threading.Tasks;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// Ends a database session that GetDatabaseRequestHandler opened; CleanLogins then removes it.
    /// False when the session is unknown or already logged out.
    /// </summary>
    public class LogoutDatabaseRequestHandler : IHandleAsync<LogoutDatabaseRequest, bool>
    {
        private readonly IServicesUnitOfWork _unitOfWork;

        public LogoutDatabaseRequestHandler(IServicesUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
        }

        public async Task<bool> Handle(LogoutDatabaseRequest message)
        {
            var session = await RefreshDatabaseRequestHandler.FindSession(_unitOfWork, message.DatabaseID, message.UserIdentifier);
            if (session == null) return false;
            session.IsActive = false;
            await _unitOfWork.CommitAsync();
            return true;
        }
    }
}

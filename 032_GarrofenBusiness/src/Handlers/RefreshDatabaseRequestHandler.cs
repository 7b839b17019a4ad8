using System;
using System.Data.Entity;
using System.Threading.Tasks;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.Services.DbModel;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// Keeps a database session that GetDatabaseRequestHandler opened alive (CleanLogins ends sessions
    /// unused for two days). False when the session is unknown or logged out.
    /// </summary>
    public class RefreshDatabaseRequestHandler : IHandleAsync<RefreshDatabaseRequest, bool>
    {
        private readonly IServicesUnitOfWork _unitOfWork;

        public RefreshDatabaseRequestHandler(IServicesUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
        }

        public async Task<bool> Handle(RefreshDatabaseRequest message)
        {
            var session = await FindSession(_unitOfWork, message.DatabaseID, message.UserIdentifier);
            if (session == null) return false;
            session.LastUsed = DateTime.UtcNow;
            await _unitOfWork.CommitAsync();
            return true;
        }

        /// <summary>The open session (also for LogoutDatabaseRequestHandler), null when unknown or logged out.</summary>
        internal static Task<DBUsers> FindSession(IServicesUnitOfWork unitOfWork, int databaseId, string userIdentifier) =>
            unitOfWork.DBUsers.FindWhere(u => u.UserIdentifier == userIdentifier && u.DatabaseID == databaseId && u.IsActive && u.IsDeleted == null).FirstOrDefaultAsync();
    }
}

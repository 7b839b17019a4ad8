/*
 * Stores the reason a user gave for accessing a database: Handle copies DatabaseId, Username and
 * the reason text from the request into a new DatabaseAccessReason entity, then saves it through
 * the injected unit of work.
 */
using System.Threading.Tasks;
using Garrofen.Business.Requests;
using Garrofen.Messaging.Interfaces;
using Garrofen.Data.Interfaces;
using Garrofen.Services.DbModel;

namespace Garrofen.Business.Handlers
{
    public class SaveDatabaseAccessReasonRequestHandler : IHandleAsync<SaveDatabaseAccessReasonRequest>
    {
        private readonly Garrofen.Data.Interfaces.IServicesUnitOfWork _UnitOfWork;

        public SaveDatabaseAccessReasonRequestHandler(Garrofen.Data.Interfaces.IServicesUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
        }

        public async Task Handle(SaveDatabaseAccessReasonRequest message)
        {
            DatabaseAccessReason databaseAccessReason = new DatabaseAccessReason()
            {
                DatabaseId = message.DatabaseId,
                Username = message.Username,
                Reason = message.DatabaseAccessReason
            };
            // Add only stages the entity, and nothing is written until CommitAsync completes; a
            // failing commit propagates to the caller because no exception is caught here.
            this._UnitOfWork.DatabaseAccessReason.Add(databaseAccessReason);
            await _UnitOfWork.CommitAsync();
        }
    }
}

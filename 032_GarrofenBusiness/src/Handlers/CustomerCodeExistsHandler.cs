/*
 * Reports whether a customer code is already used by another live customer, comparing codes
 * without regard to case.
 */
using System.Linq;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class CustomerCodeExistsHandler : IHandle<CustomerCodeExistsRequest, bool>
    {
        private readonly IUnitOfWork _UnitOfWork;
        private readonly ILog _logger;

        public CustomerCodeExistsHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _logger    = LogManager.GetLogger(GetType());
        }

        public bool Handle(CustomerCodeExistsRequest message)
        {
            // Soft-deleted customers (IsDeleted set) are ignored. The customer with CustomerId is
            // excluded, so saving a record under its own code does not count as a clash; a
            // CustomerId of 0 excludes only a customer whose ID is 0.
            return _UnitOfWork.Klant.AsNoTracking().Where(k => k.IsDeleted  == null
                                                            && k.ID         != message.CustomerId
                                                            && k.Code.Equals(message.Code, System.StringComparison.OrdinalIgnoreCase))
                              .Select(k => k.ID).Any();
        }
    }
}

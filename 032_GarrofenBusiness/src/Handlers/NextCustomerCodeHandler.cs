/*
 * Proposes the next free customer code by incrementing the code of the newest live customer until
 * no other live customer uses it. Each candidate is checked through the dispatcher with a
 * CustomerCodeExistsRequest.
 */
using System.Linq;
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.Shared;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class NextCustomerCodeHandler : IHandle<NextCustomerCodeRequest, string>
    {
        private readonly ILog _logger;
        
        private readonly IUnitOfWork _UnitOfWork;
        private readonly IDispatcher _Dispatcher;

        public NextCustomerCodeHandler(IUnitOfWork unitOfWork, IDispatcher dispatcher)
        {
            _Dispatcher  = dispatcher;
            _UnitOfWork = unitOfWork;
            _logger      = LogManager.GetLogger(GetType());
        }

        public string Handle(NextCustomerCodeRequest message)
        {
            _logger.Info(nameof(NextCustomerCodeHandler), message);

            // The code read belongs to the live customer with the highest ID, not to the customer
            // with the highest code.
            var highestKlantId = _UnitOfWork.Klant.AsNoTracking()
                                            .Where(k => k.IsDeleted == null)
                                            .OrderByDescending(k => k.ID)
                                            .Select(k => k.Code)
                                            .FirstOrDefault();
            
            // The newest customer may have no number: counting then starts at 1, past the numbers in use.
            if(string.IsNullOrWhiteSpace(highestKlantId)) highestKlantId = "";

            highestKlantId = highestKlantId.Increment();

            // CustomerId 0 excludes no real customer from the check, and each pass costs one
            // database query. The loop ends at the first candidate that no live customer holds,
            // with case ignored.
            while (_Dispatcher.DispatchWithResult(new CustomerCodeExistsRequest { Code = highestKlantId, CustomerId = 0}))
            {
                highestKlantId = highestKlantId.Increment();
            }
            
            return highestKlantId;
        }
    }
}

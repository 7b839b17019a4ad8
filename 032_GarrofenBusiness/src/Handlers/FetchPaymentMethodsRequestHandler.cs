/*
 * Synchronously returns every payment method that is not marked deleted, read without change
 * tracking. FetchPaymentMethodsRequestHandlerAsync answers the same request type with the same
 * query, but as an awaitable call.
 */
using ServiceStack.Logging;
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;

namespace Garrofen.Business.Handlers
{
    public class FetchPaymentMethodsRequestHandler : IHandle<FetchPaymentMethodsRequest, List<Data.Models.Betaalwijze>>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _UnitOfWork;

        public FetchPaymentMethodsRequestHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public List<Data.Models.Betaalwijze> Handle(FetchPaymentMethodsRequest message)
        {
            _log.Info("FetchPaymentMethodsRequestHandler", message);
            // ToList blocks the calling thread until the database answers. An empty result gives
            // an empty list, not null.
            return _UnitOfWork.Betaalwijze
                .AsNoTracking()
                .Where(b=>b.IsDeleted == null)
                .ToList();
        }
    }
}

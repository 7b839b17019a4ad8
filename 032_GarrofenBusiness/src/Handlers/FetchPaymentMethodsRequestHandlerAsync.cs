/*
 * Returns the payment methods that are not marked deleted as an awaitable query, read without
 * change tracking.
 */
using ServiceStack.Logging;
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers
{
    public class FetchPaymentMethodsRequestHandlerAsync : IHandleAsync<FetchPaymentMethodsRequest, List<Data.Models.Betaalwijze>>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _UnitOfWork;

        public FetchPaymentMethodsRequestHandlerAsync(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        /// <summary>
        /// The method is not async and returns the ToListAsync task itself, so database errors
        /// reach the caller through that task. The log line is written before the query is issued.
        /// </summary>
        public Task<List<Data.Models.Betaalwijze>> Handle(FetchPaymentMethodsRequest message)
        {
            _log.Info("FetchPaymentMethodsRequestHandlerAsync", message);
            return _UnitOfWork.Betaalwijze
                .AsNoTracking()
                .Where(b=>b.IsDeleted == null)
                .ToListAsync();
        }
    }
}

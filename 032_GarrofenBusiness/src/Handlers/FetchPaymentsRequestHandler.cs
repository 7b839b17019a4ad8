using ServiceStack.Logging;
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;
using System.Data.Entity;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// Declares the async payment handler contract but holds no Handle method here.
    /// </summary>
    public class FetchPaymentsRequestHandler : IHandleAsync<FetchPaymentsRequest, List<BetalingDto>>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _UnitOfWork;

        public FetchPaymentsRequestHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }
    }
}

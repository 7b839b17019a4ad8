using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;
namespace Garrofen.Business.Handlers
{
    public partial class GetBookedPeriodsHanderNormal : IHandle<GetBookedPeriodsRequest, List<BookedPeriod>>
    {
        /// <summary>
        /// Holds the dependencies for the synchronous counterpart of GetBookedPeriodsHander; Handle
        /// is declared in another part.
        /// </summary>
        private readonly ServiceStack.Logging.ILog _logger;
        private readonly IUnitOfWork _UnitOfWork;

        /// <summary>
        /// Both variants take the same IUnitOfWork, so either can be registered for
        /// GetBookedPeriodsRequest.
        /// </summary>
        public GetBookedPeriodsHanderNormal(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _logger = ServiceStack.Logging.LogManager.GetLogger(GetType());
        }
    }
}

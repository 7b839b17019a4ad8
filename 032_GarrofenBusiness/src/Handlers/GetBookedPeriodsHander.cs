using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers
{
    public partial class GetBookedPeriodsHander : IHandleAsync<GetBookedPeriodsRequest, List<BookedPeriod>>
    {
        /// <summary>
        /// This half declares the asynchronous handler's dependencies; Handle lives in another part
        /// of this partial class.
        /// </summary>
        private readonly ServiceStack.Logging.ILog _logger;
        private readonly IUnitOfWork _UnitOfWork;

        /// <summary>
        /// The logger is created per instance and named after the runtime type.
        /// </summary>
        public GetBookedPeriodsHander(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _logger = ServiceStack.Logging.LogManager.GetLogger(GetType());
        }
    }
}

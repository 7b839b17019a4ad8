/*
 * Synchronous counterpart of the async booked-periods handler. Handle delegates straight to the
 * shared static Find, so the filtering, ordering and merging are the same.
 */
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
        private readonly ServiceStack.Logging.ILog _logger;
        private readonly IUnitOfWork _UnitOfWork;

        public GetBookedPeriodsHanderNormal(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _logger = ServiceStack.Logging.LogManager.GetLogger(GetType());
        }

        /// <summary>
        /// Returns the list directly, without the completed-task wrapper that the async handler
        /// adds.
        /// </summary>
        public List<BookedPeriod> Handle(GetBookedPeriodsRequest message)
        {
            return GetBookedPeriodsHander.Find(_UnitOfWork, message);
        }
    }
}

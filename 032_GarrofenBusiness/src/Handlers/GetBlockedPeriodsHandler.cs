/*
 * Returns the accommodation blocks whose period overlaps the requested From–Until window, read
 * through the unit of work, and logs each request before querying.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;
using System.Linq;

namespace Garrofen.Business.Handlers
{
    public class GetBlockedPeriodsHandler : IHandle<GetBlockedPeriodsRequest, List<AccommodatieBlokkering>>
    {
        private readonly ServiceStack.Logging.ILog _logger;
        private readonly IUnitOfWork _UnitOfWork;

        public GetBlockedPeriodsHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _logger = ServiceStack.Logging.LogManager.GetLogger(GetType());
        }

        /// <summary>
        /// The overlap test is strict at both ends, so a block ending exactly at From, or starting
        /// exactly at Until, is not returned.
        /// </summary>
        public List<AccommodatieBlokkering> Handle(GetBlockedPeriodsRequest message)
        {
            _logger.Info("GetBlockedPeriodsHandler", message);
            // retrieve the blocked periods overlapping the requested period
            return _UnitOfWork.AccommodatieBlokkering.FindWhere(a => a.Vanaf < message.Until && message.From < a.TotEnMet).ToList();
        }
    }
}

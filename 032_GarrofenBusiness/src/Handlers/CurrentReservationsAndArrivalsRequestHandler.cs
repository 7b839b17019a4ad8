using System.Collections.Generic;

using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.Business.Requests;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// Takes a request for current reservations and arrivals and answers with a list of
    /// reservations.
    /// </summary>
    public class CurrentReservationsAndArrivalsRequestHandler : IHandle<CurrentReservationsAndArrivalsRequest, List<Reservering>>
    {
        private readonly ILog _Logger;
        private readonly IUnitOfWork _UnitOfWork;

        public CurrentReservationsAndArrivalsRequestHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _Logger = LogManager.GetLogger(GetType());
        }
    }
}

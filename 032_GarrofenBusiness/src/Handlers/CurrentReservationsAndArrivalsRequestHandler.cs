using System.Linq;
using System;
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

        /// <summary>
        /// Reservations still to come or under way (departure today or later) with their lines,
        /// deleted ones too (a key system must drop them); with LastSync only those changed since.
        /// </summary>
        public List<Reservering> Handle(CurrentReservationsAndArrivalsRequest message)
        {
            var today = DateTime.Today;
            return _UnitOfWork.Reservering.IncludeOptimized(r => r.ReserveringRegel)
                .FindWhere(r => r.Vertrekdatum >= today && (message.LastSync == null || r.DatumtijdLaatstGewijzigd > message.LastSync))
                .ToList();
        }
    }
}

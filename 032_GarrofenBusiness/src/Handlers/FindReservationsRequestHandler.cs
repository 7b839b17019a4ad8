/*
 * Synchronously loads every live reservation where a customer is the booking or the invoice
 * customer, newest first, with the listed related paths eagerly loaded.
 */
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using Z.EntityFramework.Plus;
using Garrofen.Business.Helpers;

namespace Garrofen.Business.Handlers
{
    public class FindReservationsRequestHandler : IHandle<FindReservationsRequest, List<Reservering>>
    {
        private readonly ILog _logger;
        private readonly IUnitOfWork _UnitOfWork;

        public FindReservationsRequestHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _logger = LogManager.GetLogger(GetType());
        }

        public List<Reservering> Handle(FindReservationsRequest message)
        {
            _logger.Info("ReservationsForCustomerHandler", message);

            // Unlike the async handler, there is no reservation-number path: CustomerId is always
            // used as given, so a value of 0 matches only reservations whose KlantID or
            // FactuurKlantID is 0. The returned entities are tracked by the unit of work, because
            // no AsNoTracking is applied.
            return _UnitOfWork.Reservering
                .IncludeOptimizedByPath("ReserveringRegel.ExtraKosten1")
                .IncludeOptimizedByPath("ReserveringRegel.Accommodatie1")
                .IncludeOptimizedByPath("ReserveringRegel.Actie")
                .IncludeOptimizedByPath("Betaling")
                .IncludeOptimizedByPath("ReserveringReiziger")
                .IncludeOptimizedByPath("Klant.Taal1")
                .IncludeOptimizedByPath("FactuurKlant.Taal1")
                .IncludeOptimizedByPath("Klant.Land1")
                .IncludeOptimizedByPath("FactuurKlant.Land1")
                .Where(r => (r.KlantID == message.CustomerId || r.FactuurKlantID == message.CustomerId)
                            && r.IsDeleted == null)
                .OrderByDescending(r => r.Datum)
                .ToList();
        }
    }
}

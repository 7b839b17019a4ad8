/*
 * Loads one reservation asynchronously, shaped by the request's FullReservation flag. A full load
 * brings in the customer, invoice customer, lines, payment and tour operator, while a light load
 * returns the bare row without tracking.
 */
using System;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Z.EntityFramework.Plus;
using System.Data.Entity;

namespace Garrofen.Business.Handlers.GarrofenOnline
{
    public class GetReservationRequestHandler : IHandleAsync<GetReservationRequest, Reservering>
    {
        private readonly IUnitOfWork _unitOfWork;

        public GetReservationRequestHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
        }

        public async Task<Reservering> Handle(GetReservationRequest message)
        {
            Reservering reservering = null;

            if (message.FullReservation)
            {
                // The full load matches on either the ID or the reservation number, so the request
                // only needs one of them to hit. SingleOrDefaultAsync throws if the two values
                // point to different reservations. The result stays tracked by the unit of work.
                reservering = await _unitOfWork.Reservering.IncludeOptimized(r => r.Touroperator).IncludeOptimized(r => r.Betaling)
                    .IncludeOptimizedByPath("Klant.Land1").IncludeOptimizedByPath("Klant.Taal1")
                    .IncludeOptimizedByPath("FactuurKlant.Land1").IncludeOptimizedByPath("FactuurKlant.Taal1")
                    .IncludeOptimizedByPath("ReserveringRegel.Accommodatie1.Klant")
                    .IncludeOptimizedByPath("ReserveringRegel.Actie")
                    .IncludeOptimizedByPath("ReserveringRegel.BtwPercentage")
                    .IncludeOptimizedByPath("ReserveringRegel.ExtraKosten1").IncludeOptimizedByPath("UsedPricePart")
                    .Where(r => r.ID == message.Id || r.Reserveringnummer == message.Number).SingleOrDefaultAsync();
            }
            else
            {
                // The light load matches only on ID and ignores Number, so a request that carries
                // just a number finds nothing here.
                reservering = await _unitOfWork.Reservering.AsNoTracking().Where(r => r.ID == message.Id)
                    .SingleOrDefaultAsync();
            }

            return reservering;
        }
    }
}

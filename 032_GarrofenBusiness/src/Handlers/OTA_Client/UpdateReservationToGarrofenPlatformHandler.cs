/*
 * Sends the reservations named in an update message to the Garrofen platform. Handle reads the
 * credentials from the first park row, loads the listed reservations with their related rows, and
 * returns without sending when either credential is blank. Otherwise it initialises the helper,
 * converts each reservation with ReservationMapper.ToReservation and sends them all in one
 * ReservationsRequest.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.Requests.OTA_Client;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.OTA.Classes;
using Garrofen.OTA.Classes.Definitions;
using System;
using System.Linq;
using System.Threading.Tasks;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers.OTA_Client
{
    public class UpdateReservationToGarrofenPlatformHandler : IHandleAsync<UpdateReservationToGarrofenPlatformRequest>
    {
        IUnitOfWork _unitOfWork;
        private readonly IGarrofenPlatformHelper garrofenPlatformHelper;

        public UpdateReservationToGarrofenPlatformHandler(IUnitOfWork unitOfWork, IGarrofenPlatformHelper garrofenPlatformHelper)
        {
            this.garrofenPlatformHelper = garrofenPlatformHelper;
            _unitOfWork = unitOfWork;
        }

        public async Task Handle(UpdateReservationToGarrofenPlatformRequest message)
        {
            var park = _unitOfWork.Park.AsNoTracking().FirstOrDefault();

            var ids = message.UpdateChannel.Select(u => u.UpdateID).ToList();
            // Klant, FactuurKlant, Touroperator, ReserveringReiziger, Betaling and
            // ReserveringRegel with its Acties are loaded in follow-up queries, so ToReservation
            // receives each reservation with these already filled.
            var reservations = _unitOfWork.Reservering.IncludeOptimized(r => r.Klant).IncludeOptimized(r => r.FactuurKlant).IncludeOptimized(r => r.Touroperator).IncludeOptimized(r => r.ReserveringReiziger).IncludeOptimized(r => r.Betaling).IncludeOptimizedByPath("ReserveringRegel.Acties").Where(a => ids.Contains(a.ID)).ToList();


            if (string.IsNullOrWhiteSpace(park.GarrofenPlatformLoginName) || string.IsNullOrWhiteSpace(park.GarrofenPlatformLoginAPIKey))
            {
                return;
            }

            garrofenPlatformHelper.Init(park.GarrofenPlatformLoginName, park.GarrofenPlatformLoginAPIKey);

            var request = new ReservationsRequest();

            foreach (var r in reservations)
            {
                request.Reservations.Add(ReservationMapper.ToReservation(r));
            }

            await garrofenPlatformHelper.Reservations(request);
        }
    }
}

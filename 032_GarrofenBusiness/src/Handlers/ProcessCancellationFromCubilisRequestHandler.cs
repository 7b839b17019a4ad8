using System;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Gateways.Interfaces;
using Garrofen.Gateways.Interfaces.ChannelManagers;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// Cancels the local booking of a Cubilis reservation: hands it, as a cancelled channel
    /// reservation matched on its reservation number, to the cancellation import that the
    /// queued Cubilis cancellations also go through.
    /// </summary>
    public class ProcessCancellationFromCubilisRequestHandler : IHandleAsync<ProcessCancelationFromCubilisRequest>
    {
        private readonly IDispatcher _dispatcher;
        private readonly ISettingsController _settingsController;

        public ProcessCancellationFromCubilisRequestHandler(ISettingsController settingsController, IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
            _settingsController = settingsController;
        }

        public async Task Handle(ProcessCancelationFromCubilisRequest message)
        {
            var cancelled = new ChannelReservation
            {
                ChannelType = ChannelType.Cubilis,
                Source = message.Source,
                Id = message.Reservation.resnr,
                UniqueID = message.Reservation.resnr,
                Status = ChannelReservationStatus.Cancelled,
                ReceivedAt = DateTime.UtcNow,
                Services = new ChannelService[0]
            };
            await _dispatcher.DispatchAsync(new ImportCancelledReservationsRequest { Reservations = new[] { cancelled } });
            // Acknowledged to Cubilis as the modification handler does, so it is not sent again.
            ReserveringsProgramma.Controllers.CubilisBeheerController.NotifyRecieved(message.Reservation.resnr, _settingsController.GetSettings());
        }
    }
}

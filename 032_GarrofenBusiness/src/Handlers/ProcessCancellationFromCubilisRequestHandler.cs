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
    /// queued channel cancellations also go through.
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
            await DispatchCancelled(_dispatcher, ChannelType.Cubilis, message.Source, message.Reservation.resnr);
            // Acknowledged to Cubilis as the modification handler does, so it is not sent again.
            ReserveringsProgramma.Controllers.CubilisBeheerController.NotifyRecieved(message.Reservation.resnr, _settingsController.GetSettings());
        }

        /// <summary>
        /// The cancellation import of one channel reservation, known by its reservation number.
        /// </summary>
        public static Task DispatchCancelled(IDispatcher dispatcher, ChannelType channel, string source, string reservationNumber)
        {
            var cancelled = new ChannelReservation
            {
                ChannelType = channel,
                Source = source,
                Id = reservationNumber,
                UniqueID = reservationNumber,
                Status = ChannelReservationStatus.Cancelled,
                ReceivedAt = DateTime.UtcNow,
                Services = new ChannelService[0]
            };
            return dispatcher.DispatchAsync(new ImportCancelledReservationsRequest { Reservations = new[] { cancelled } });
        }
    }
}

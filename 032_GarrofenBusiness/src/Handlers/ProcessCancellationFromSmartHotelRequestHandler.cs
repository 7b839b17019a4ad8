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
    /// Cancels the local booking of a SmartHotel reservation: hands it, as a cancelled channel
    /// reservation matched on its reservation number, to the cancellation import that the
    /// queued SmartHotel cancellations also go through.
    /// </summary>
    public class ProcessCancellationFromSmartHotelRequestHandler : IHandleAsync<ProcessCancelationFromSmartHotelRequest>
    {
        private readonly IDispatcher _dispatcher;

        public ProcessCancellationFromSmartHotelRequestHandler(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }

        public async Task Handle(ProcessCancelationFromSmartHotelRequest message)
        {
            var cancelled = new ChannelReservation
            {
                ChannelType = ChannelType.SmartHotel,
                Source = message.Source,
                Id = message.Reservation.resnr,
                UniqueID = message.Reservation.resnr,
                Status = ChannelReservationStatus.Cancelled,
                ReceivedAt = DateTime.UtcNow,
                Services = new ChannelService[0]
            };
            await _dispatcher.DispatchAsync(new ImportCancelledReservationsRequest { Reservations = new[] { cancelled } });
        }
    }
}

using System.Threading.Tasks;
using Garrofen.Business.Requests;
using Garrofen.Gateways.Interfaces.ChannelManagers;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// Cancels the local booking of a SmartHotel reservation through the cancellation import,
    /// as the Cubilis one does.
    /// </summary>
    public class ProcessCancellationFromSmartHotelRequestHandler : IHandleAsync<ProcessCancelationFromSmartHotelRequest>
    {
        private readonly IDispatcher _dispatcher;

        public ProcessCancellationFromSmartHotelRequestHandler(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }

        public Task Handle(ProcessCancelationFromSmartHotelRequest message)
        {
            return ProcessCancellationFromCubilisRequestHandler.DispatchCancelled(_dispatcher, ChannelType.SmartHotel, message.Source, message.Reservation.resnr);
        }
    }
}

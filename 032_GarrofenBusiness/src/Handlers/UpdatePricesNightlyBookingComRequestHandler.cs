/*
 * Triggers the nightly Booking.com price push only when at least one accommodation channel setting
 * is of the Booking.com type; otherwise it returns without calling the send-prices helper.
 */
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class UpdatePricesNightlyBookingComRequestHandler : IHandleAsync<UpdatePricesNightlyBookingComRequest>
    {
        private readonly ILog _logger;
        private readonly ISendPricesHelper _sendPricesHelper;
        private readonly IUnitOfWork _unitOfWork;

        public UpdatePricesNightlyBookingComRequestHandler(ISendPricesHelper sendPricesHelper, IUnitOfWork unitOfWork)
        {
            _sendPricesHelper = sendPricesHelper;
            _unitOfWork = unitOfWork;
            _logger = LogManager.GetLogger(GetType());
        }

        public async Task Handle(UpdatePricesNightlyBookingComRequest message)
        {
            _logger.Info("UpdatePricesNightlyBookingComRequestHandler", message);

            // This is an untracked existence check; the message contents play no part in the
            // decision or in the push that follows.
            var anyAccommodationsUsingBookingCom =
                _unitOfWork.AccommodatieChannelSetting.AsNoTracking().Any(x => x.ChannelType == (int) ChannelType.BookingCom);

            if (!anyAccommodationsUsingBookingCom)
            {
                return;
            }

            // The helper receives only the channel type, so it decides which accommodations and
            // prices are sent.
            await _sendPricesHelper.SendPricesAsync(ChannelType.BookingCom);
        }
    }
}

/*
 * Refreshes Booking.com availability for one accommodation over the date range of a recent
 * reservation. It stops early when no channel setting uses Booking.com, or when the accommodation
 * is missing or deleted. Otherwise it hands the accommodation and the range to the availability
 * helper.
 */
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class UpdateRecentReservationInBookingComRequestHandler : IHandleAsync<UpdateRecentReservationInBookingComRequest>
    {
        private readonly ILog _logger;
        private readonly IUnitOfWork _unitOfWork;
        private readonly IUpdateAvailabilityHelper _updateAvailabilityHelper;

        public UpdateRecentReservationInBookingComRequestHandler(IUnitOfWork unitOfWork, IUpdateAvailabilityHelper updateAvailabilityHelper)
        {
            _logger = LogManager.GetLogger(GetType());
            _unitOfWork = unitOfWork;
            _updateAvailabilityHelper = updateAvailabilityHelper;
        }

        public async Task Handle(UpdateRecentReservationInBookingComRequest message)
        {
            _logger.Info("UpdateRecentReservationInBookingComRequestHandler", message);

            var anyAccommodationsUsingBookingCom =
                _unitOfWork.AccommodatieChannelSetting.AsNoTracking().Any(x => x.ChannelType == (int) Data.Models.ChannelType.BookingCom);

            if (!anyAccommodationsUsingBookingCom)
            {
                return;
            }

            // The accommodation is loaded with its channel settings included and filtered by id
            // and by not being deleted, so a deleted accommodation is treated like a missing one.
            var acc = _unitOfWork.Accommodatie
                .IncludeOptimized(x => x.AccommodatieChannelSettings)
                .Where(x => x.IsDeleted == null && x.ID == message.UpdateChannel.AccommodationId)
                .FirstOrDefault();

            if (acc == null)
            {
                return;
            }

            // From and Until are passed as given, without widening the range.
            await _updateAvailabilityHelper.UpdateAvailability(Data.Models.ChannelType.BookingCom, acc, message.UpdateChannel.From, message.UpdateChannel.Until);
        }
    }
}

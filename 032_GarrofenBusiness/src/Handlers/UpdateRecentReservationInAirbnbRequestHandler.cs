/*
 * Passes a reservation change for one accommodation on to Airbnb availability. The handler stops
 * early when no Airbnb channel setting exists, when the Airbnb user id in the settings row is an
 * empty string, or when the accommodation is missing or deleted. Otherwise it passes the
 * accommodation, loaded with its channel settings, and the changed period to the availability
 * helper.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Events;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers
{
    public class UpdateRecentReservationInAirbnbRequestHandler : IHandleAsync<UpdateRecentReservationInAirbnbRequest>
    {
        private readonly ILog _logger;
        private readonly IUnitOfWork _unitOfWork;
        private readonly IUpdateAvailabilityHelper _updateAvailabilityHelper;

        public UpdateRecentReservationInAirbnbRequestHandler(IUnitOfWork unitOfWork, IUpdateAvailabilityHelper updateAvailabilityHelper)
        {
            _logger = LogManager.GetLogger(GetType());
            _unitOfWork = unitOfWork;
            _updateAvailabilityHelper = updateAvailabilityHelper;
        }

        public async Task Handle(UpdateRecentReservationInAirbnbRequest message)
        {
            _logger.Info("UpdateRecentReservationInAirbnbRequestHandler", message);
            // if airbnb is active
            if (!_unitOfWork.AccommodatieChannelSetting.AsNoTracking().Any(x => x.ChannelType == (int)ChannelType.Airbnb))
            {
                return;
            }

            // first check if there are valid AirBnB credentials available
            var airbnbUserId = _unitOfWork.Instelling.FindAll().Select(i => i.AirbnbUseridstr).FirstOrDefault();
            // Only an empty string stops here. A null id, from a null field or from having no
            // settings row at all, goes on.
            if (airbnbUserId == string.Empty)
            {
                return;
            }

            // Channel settings are loaded together with the accommodation because the whole entity
            // is handed to the helper.
            var acc = _unitOfWork.Accommodatie.IncludeOptimized(x => x.AccommodatieChannelSettings).Where(x => x.IsDeleted == null && x.ID == message.UpdateChannel.AccommodationId).FirstOrDefault();
            if (acc == null)
            {
                return;
            }

            // The period from the message is passed on unchanged, with no move to today as the
            // price update does.
            await _updateAvailabilityHelper.UpdateAvailability(ChannelType.Airbnb, acc, message.UpdateChannel.From, message.UpdateChannel.Until);
        }
    }
}

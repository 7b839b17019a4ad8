/*
 * Sends each active Booking.com promotion through the Booking.com channel helper and stores the
 * returned promotion id on it. Actions are loaded with their discount period and accommodation
 * links, narrowed to one action when the request carries an update id, and loaded into memory
 * once. Their accommodation ids then select the channel settings, which are passed along with all
 * non-deleted rate plans. All updates are committed together at the end.
 */
using System;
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
    public class UpdateActionBookingComRequestHandler : IHandleAsync<UpdateActionBookingComRequest>
    {
        private readonly ILog _logger;
        private readonly IUnitOfWork _unitOfWork;
        private readonly IDispatcher _dispatcher;
        private readonly IChannelHelper _channelHelper;

        public UpdateActionBookingComRequestHandler(IUnitOfWork unitOfWork, IDispatcher dispatcher,
            IChannelHelperFactory channelHelper)
        {
            _unitOfWork = unitOfWork;
            _dispatcher = dispatcher;
            _channelHelper = channelHelper.Create(Data.Models.ChannelType.BookingCom);


            _logger = LogManager.GetLogger(GetType());
        }

        public async Task Handle(UpdateActionBookingComRequest message)
        {
            _logger.Info("UpdateActionBookingComRequest", message);

            var dateTimeNow = DateTime.UtcNow;

            // An action qualifies when it is flagged for Booking.com, not deleted, and the current
            // UTC instant lies between its start and end, both ends inclusive.
            var actions = _unitOfWork.Actie
                .IncludeOptimized(a => a.Kortingperiode1)
                .IncludeOptimized(a => a.ActieAccommodatie)
                .Where(a => a.SendToBooking && a.IsDeleted == null && a.ActieVanaf <= dateTimeNow &&
                            a.ActieTotEnMet >= dateTimeNow)
                .AsQueryable();


            // An update id of zero means every qualifying action is sent.
            if (message.UpdateChannel.UpdateID != 0)
            {
                actions = actions.Where(a => a.ID == message.UpdateChannel.UpdateID);
            }

            actions = actions.ToList().AsQueryable();

            // not async here, because there was a problem ToListAsync().Result.Select(..) return empty list when it was executing from a task.delay
            var accIds = actions.SelectMany(a => a.ActieAccommodatie.Select(aa => aa.Accommodatie)).ToList();

            // Only Booking.com settings with a non-empty channel accommodation identifier are
            // kept, so an accommodation without one contributes no setting.
            var channelsettings = _unitOfWork.AccommodatieChannelSetting.FindWhere(a =>
                a.ChannelType == (int)Data.Models.ChannelType.BookingCom && accIds.Contains(a.AccommodatieID) &&
                a.ChannelAccommodatieIdentifier != null && a.ChannelAccommodatieIdentifier != string.Empty).ToList();

            var rateplans = _unitOfWork.Rateplan
                .IncludeOptimized(r => r.RateplanAccommodation)
                .IncludeOptimized(r => r.RateplanChannelSettings)
                .Where(a => a.IsDeleted == null).ToList();

            var setting = _unitOfWork.Instelling.FindAll().FirstOrDefault();

            // A failure for one action is logged and skipped, leaving its promotion id unchanged,
            // while the remaining actions still run.
            foreach (var action in actions)
            {
                try
                {
                    var actie = action;
                    var bookingPromotionId = await _channelHelper.SendPromotion(action, channelsettings, rateplans);

                    actie.BookingPromotionId = bookingPromotionId;

                    _unitOfWork.Actie.Update(action);
                }
                catch (Exception e)
                {
                    _logger.Fatal(e.Message, e);
                }
            }


            // One commit after the loop persists every promotion id obtained in it.
            await _unitOfWork.CommitAsync();
        }
    }
}

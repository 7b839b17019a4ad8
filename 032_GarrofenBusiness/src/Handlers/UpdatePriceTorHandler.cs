/*
 * Pushes price updates for one accommodation's update channel by collecting its dated
 * booking-table rows and passing them to the nightly price request handler. The handler ignores
 * the message when the accommodation no longer exists or the channel's range ended before today.
 * Otherwise it moves a past start date up to today and reads the matching rows without change
 * tracking. It then builds an UpdatePricesNightlyTorRequest and awaits a freshly built
 * UpdatePricesNightlyTorRequestHandler that shares this handler's settings, unit of work,
 * dispatcher and channel helper.
 */
using System;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using ServiceStack.DataAnnotations;
using ServiceStack.Logging;
using Garrofen.Data.Models;
using Garrofen.Business.Interfaces.Helpers;

namespace Garrofen.Business.Handlers
{
    public class UpdatePriceTorHandler  : IHandleAsync<UpdatePriceTor>
    {
		private readonly ILog _logger;
		private readonly IUnitOfWork _unitOfWork;
		private readonly ISettingsController  _settings;
        private readonly IDispatcher _dispatcher;
        private readonly IUpdateChannelsHelper _updateChannelsHelper;
        public UpdatePriceTorHandler( ISettingsController settings, IUnitOfWork unitOfWork, IDispatcher dispatcher, IUpdateChannelsHelper updateChannelsHelper  )
        {
			_unitOfWork = unitOfWork;
			_settings = settings;
			_dispatcher = dispatcher;
			_logger = LogManager.GetLogger(GetType());
            _updateChannelsHelper = updateChannelsHelper;
        }
        public async Task Handle(UpdatePriceTor message)
        {
            var handler = new UpdatePricesNightlyTorRequestHandler(_settings, _unitOfWork, _dispatcher, _updateChannelsHelper);
            var acc = _unitOfWork.Accommodatie.FindById(message.UpdateChannel.AccommodationId);
            if (acc == null) return;
            if (message.UpdateChannel.Until < DateTime.Now.Date)
                return ;
            // Only the query range is clamped: From three days ago and Until next week selects
            // rows from today through next week.
            var fromDate = message.UpdateChannel.From.Date;
            if (fromDate < DateTime.Now.Date)
                fromDate = DateTime.Now.Date;
            var untilDate = message.UpdateChannel.Until.Date;
            // Rows qualify only with no ArrangementID and a null IsDeleted, so arrangement-bound
            // and deleted rows never get repriced here.
            var bijTeWerken = await _unitOfWork.Boekingstabel.AsNoTracking().Where(b => b.AccommodatieID == message.UpdateChannel.AccommodationId && b.ArrangementID == null && b.Datum >= fromDate && b.Datum <= untilDate.Date && b.IsDeleted == null).ToListAsync();
            // When no rows match, the nightly handler is never called.
            if (bijTeWerken.Any())
            {
                var request = new UpdatePricesNightlyTorRequest
                {
                    Accommodatie = acc,
                    BijTeWerken = bijTeWerken,
                    From = message.UpdateChannel.From,
                    Until = message.UpdateChannel.Until,
                };
                await handler.Handle(request);
            }
        }
    }
}

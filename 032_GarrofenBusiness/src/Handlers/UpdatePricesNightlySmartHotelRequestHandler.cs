/*
 * Sends a prepared set of price rows for one accommodation, as carried in the request, to
 * SmartHOTEL, with optional progress reporting. It does nothing when the SmartHOTEL password or
 * hotel code is blank. Otherwise it marks progress at 50, caps the end date, sends through the
 * channel manager and marks progress at 100.
 */
using Garrofen.Data.Interfaces;
using Garrofen.Business.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.Business.Requests;
using ServiceStack.Logging;
using System;
using System.Threading.Tasks;
using System.Data.Entity;
using Garrofen.Shared;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.Helpers;

namespace Garrofen.Business.Handlers
{
	public class UpdatePricesNightlySmartHotelRequestHandler : IHandleAsync<UpdatePricesNightlySmartHotelRequest>
	{
		readonly ILog _logger;
		readonly IUnitOfWork _unitOfWork;
		readonly IManageChannelManager _manageChannelmanager;
		readonly ISettingsController _settings;

		public UpdatePricesNightlySmartHotelRequestHandler(
			IManageChannelManager manageChannelmanager,
			ISettingsController settings,
			IUnitOfWork unitOfWork)
		{
			_unitOfWork = unitOfWork;
			_manageChannelmanager = manageChannelmanager;
			_settings = settings;
			_logger = LogManager.GetLogger(GetType());
		}
		public async Task Handle(UpdatePricesNightlySmartHotelRequest message)
		{
            _logger.Info("UpdatePricesNightlySmartHotelRequestHandler", message);
            InstellingBase setting = _settings.GetSettings();
            if (string.IsNullOrWhiteSpace(setting.SmartHotelPassword)|| string.IsNullOrWhiteSpace(setting.SmartHotelHotelCode))
            {
                return;
            }
            if (message.ReportProgress != null)
			{
				message.ReportProgress.CurrentState = $"Bijwerken prijzen ...";
				message.ReportProgress.PercentageDone = 50;
			}
            DateTime vor;
            vor = message.Until;
            // The cap writes back into the request itself. An Until on or after the date two years
            // from today becomes the day before that date, so the end passed to the channel
            // manager is at most two years less one day away.
            if (vor >= DateTime.Now.AddYears(2).Date)
                message.Until = DateTime.Now.AddYears(2).AddDays(-1).Date;
            await _manageChannelmanager.SendPricesAsync(message.BijTeWerken, message.Accommodatie, message.From, message.Until);
			if (message.ReportProgress != null)
			{
				message.ReportProgress.CurrentState = $"Bijwerken prijzen klaar.";
				message.ReportProgress.PercentageDone = 100;
			}
		}
	}
}

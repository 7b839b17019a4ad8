/*
 * Runs the shared availability update for the BookingCom channel on a nightly request. It first
 * checks that at least one accommodation channel setting of that type exists, and only then passes
 * control to the helper, which does the actual update.
 */
using System;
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
	public class UpdateAvailabilityNightlyBookingComRequestHandler :
		IHandleAsync<UpdateAvailabilityNightlyBookingComRequest>
	{
		private readonly ILog _logger;
		private readonly IUnitOfWork _unitOfWork;
		private readonly IUpdateAvailabilityHelper _updateAvailabilityHelper;

		public UpdateAvailabilityNightlyBookingComRequestHandler(IUpdateAvailabilityHelper updateAvailabilityHelper,
			IUnitOfWork unitOfWork)
		{
			_logger = LogManager.GetLogger(this.GetType());
			_unitOfWork = unitOfWork;
			_updateAvailabilityHelper = updateAvailabilityHelper;
		}

		public async Task Handle(UpdateAvailabilityNightlyBookingComRequest message)
		{
			_logger.Info(nameof(UpdateAvailabilityNightlyBookingComRequestHandler), message);

			// AsNoTracking keeps this existence check read-only. With no BookingCom setting the
			// handler returns without calling the helper.
			if (!_unitOfWork.AccommodatieChannelSetting.AsNoTracking().Any(x => x.ChannelType == (int)ChannelType.BookingCom))
			{
				return;
			}

			await _updateAvailabilityHelper.UpdateAvailability(ChannelType.BookingCom);
		}
	}
}

/*
 * Creates, updates or deletes a blocked period for an accommodation according to the request's
 * CrudAction, commits it through the unit of work, then asks the channel helper to refresh
 * availability and returns the record's ID. Dates are cut to the day unless WithTime is set, and
 * validation runs before any record is loaded or changed. The range sent to the channels covers
 * every day touched: the new period on create, the old and new periods together on update, and the
 * removed period on delete. The channel refresh starts only after the commit has completed.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
	public class UpdateBlockedPeriodRequestHandler : IHandleAsync<UpdateBlockedPeriodRequest, int>
	{
		private readonly ILog _logger;
		private readonly IUnitOfWork _unitOfWork;
		private readonly IUpdateChannelsHelper _updateChannels;

		public UpdateBlockedPeriodRequestHandler(IUnitOfWork unitOfWork,  IUpdateChannelsHelper updateChannels)
		{
			_unitOfWork = unitOfWork;
			_updateChannels = updateChannels;
			_logger = LogManager.GetLogger(GetType());
		}

		public async Task<int> Handle(UpdateBlockedPeriodRequest message)
		{
			_logger.Info("UpdateBlockedPeriodRequestHandler", message);
			var updateAvailabilityFrom = message.From;
			var updateAvailabilityUntil = message.Until;
			
			AccommodatieBlokkering blokkering;
			if (message.CrudAction == CrudAction.Create)
			{
				ValidateDates(message);

				
				blokkering = new AccommodatieBlokkering
				{
					CreatedBy = message.CreatedBy,
					Accommodatie = message.AccommodationId,
					Vanaf = message.WithTime ? message.From : message.From.Date,
					TotEnMet = message.WithTime ? message.Until : message.Until.Date,
					MetTijd = message.WithTime,
					Reden = message.Reason
				};
				_unitOfWork.AccommodatieBlokkering.Update(blokkering);
			}
			else if (message.CrudAction == CrudAction.Update)
			{
				ValidateDates(message);

				blokkering = _unitOfWork.AccommodatieBlokkering.FindById(message.Id.Value);

				// Widening keeps freed days in the refresh range: an old block of 3–10 moved to
				// 5–12 gives a range of 3–12, so days 3 and 4 are sent again.
				if (blokkering.Vanaf < updateAvailabilityFrom)
					updateAvailabilityFrom = blokkering.Vanaf;

				if (blokkering.TotEnMet > updateAvailabilityUntil)
					updateAvailabilityUntil = blokkering.TotEnMet;

				blokkering.Vanaf = message.WithTime ? message.From : message.From.Date;
				blokkering.TotEnMet = message.WithTime ? message.Until : message.Until.Date;
				blokkering.MetTijd = message.WithTime;
				blokkering.Reden = message.Reason;
				_unitOfWork.AccommodatieBlokkering.Update(blokkering);
			}
			else if (message.CrudAction == CrudAction.Delete)
			{
				// Delete skips ValidateDates and takes its range wholly from the stored record,
				// ignoring the request's From and Until.
				blokkering = _unitOfWork.AccommodatieBlokkering.FindById(message.Id.Value);
				updateAvailabilityFrom = blokkering.Vanaf;
				updateAvailabilityUntil = blokkering.TotEnMet;
				_unitOfWork.AccommodatieBlokkering.Remove(blokkering);
			}
			else
				throw new ArgumentOutOfRangeException("Invalid CrudAction");

			await _unitOfWork.CommitAsync();
			// The accommodation ID comes from the request in every branch, including update and
			// delete.
			UpdateChannels(updateAvailabilityFrom, updateAvailabilityUntil, message.AccommodationId);

			return blokkering.ID;
		}

		private void UpdateChannels(DateTime from, DateTime until, int accommodationId)
		{
			// The end is moved one day past the last blocked day, so an until of the 10th is
			// passed as the 11th. The accommodation ID fills both ID arguments.
			_updateChannels.UpdateAvailabilityAsync(
				from, until.AddDays(1), accommodationId, accommodationId, UpdateType.Block);
		}

	

		/// <summary>
		/// With times, Until must be strictly after From, so equal moments are rejected. Without
		/// times, only the days are compared, so From and Until on the same day are allowed and
		/// make a one-day block.
		/// </summary>
		private void ValidateDates(UpdateBlockedPeriodRequest message)
		{
			if (message.WithTime)
			{
				if (message.Until <= message.From)
				{
					throw new ArgumentOutOfRangeException("Until date cannot be earlier than from date");
				}
			}
			else
			{
				if (message.Until.Date < message.From.Date)
				{
					throw new ArgumentOutOfRangeException("Until date cannot be earlier than from date");
				}
			}
		}
	}
}

/*
 * Sends availability for one accommodation to TOR when an UpdateChannels entry's end date lies in
 * a limited window. It loads the accommodation, computes availability from From to one day past
 * Until through ReserveringLijstController, and passes any non-empty result to
 * TorBeheerController.BezettingBijwerken. On success the entry is marked with Success and a UTC
 * SendOn. On failure it throws, so the caller sees the error. Out-of-window, missing-accommodation
 * and empty cases return quietly and leave the entry unmarked.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using ServiceStack;
using ServiceStack.Logging;
using ReserveringenWebReference = Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference;

namespace Garrofen.Business.Handlers
{
	public class UpdateRecentReservationInTorRequestHandler : IHandleAsync<UpdateRecentReservationInTorRequest>
	{
		private readonly ILog _logger;
		private readonly IUnitOfWork _unitOfWork;
		private readonly ISettingsController _settings;
		private readonly IAccommodationController _accommodationController;
		private readonly IChannelCorrectionHelper _channelCorrectionHelper;

		public UpdateRecentReservationInTorRequestHandler(
			IUnitOfWork unitOfWork, 
			ISettingsController settings, 
			IAccommodationController controller, IChannelCorrectionHelper channelCorrectionHelper)
		{
			_logger = LogManager.GetLogger(GetType());
			_unitOfWork = unitOfWork;
			_settings = settings;
			_accommodationController = controller;
			_channelCorrectionHelper = channelCorrectionHelper;
		}

		public async Task Handle(UpdateRecentReservationInTorRequest message)
		{
			// The settings are used only for the Naam shown in the log line.
			InstellingBase settings = _settings.GetSettings();

			UpdateChannels updateChannel = message.updateChannel;
			// Until must be later than the local time now and earlier than two years minus two
			// days from now. For example, an Until of yesterday, or one three years out, is
			// skipped without error.
			if (updateChannel.Until < DateTime.Now.AddYears(2).AddDays(-2) &&
			    updateChannel.Until > DateTime.Now)
			{
				Accommodatie accommodatie = _accommodationController.GetById(updateChannel.AccommodationId, false, true);
				if (accommodatie == null)
					return;

				// Both the availability query and the TOR update use an end one day past Until, so
				// the last day is included in both.
				List<ReserveringenWebReference.Beschikbaarheid> availabilities =
					ReserveringLijstController.GetBeschikbaarheid(
						accommodatie,
						updateChannel.From,
						updateChannel.Until.AddDays(1),
						_unitOfWork,
						null);

				// An empty list sends nothing to TOR and sets no Success flag.
				if (availabilities.Count > 0)
				{
					string jsonAvailabilities = availabilities.ToJson();
					_logger.Info($"Sent allotment to TOR for {updateChannel.UpdateType} - {updateChannel.UpdateID} for {settings.Naam}: {jsonAvailabilities}");

					if (TorBeheerController.BezettingBijwerken(
						accommodatie,
						availabilities,
						updateChannel.From,
						updateChannel.Until.AddDays(1),
						_accommodationController,
						_unitOfWork,
						_logger,
						_channelCorrectionHelper))
					{
						// Only the message's entry is changed here. This method does no commit.
						updateChannel.Success = true;
						updateChannel.SendOn = DateTime.UtcNow;
					}
					else
						throw new Exception($"UpdateRecentReservationInTorRequest not succeeded for {message.updateChannel.ID}");
				}
			}
		}
	}
}

/*
 * Runs the same retry pass as for Cubilis, but for the SmartHOTEL channel. It logs a fatal message
 * when an unsent SmartHOTEL record has reached three retries, then loads unsent records with at
 * most three retries. For each record it sends the accommodation's allotments and records the
 * outcome, then commits all records at once. Allotments are logged as JSON before sending.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference;
using Garrofen.Shared;
using ServiceStack;
using ServiceStack.Logging;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers
{
    public class UpdateRecentReservationsInSmartHotelRequestHandler : IHandleAsync<UpdateRecentReservationsInSmartHotelRequest>
	{
		readonly ILog _logger;
		readonly IUnitOfWork _unitOfWork;
		readonly ISettingsController _settings;
		readonly IAccommodationController _accommodationController;

		public UpdateRecentReservationsInSmartHotelRequestHandler(
			 IUnitOfWork unitOfWork,
				ISettingsController settings,
				IAccommodationController controller)
		{
			_logger = LogManager.GetLogger(GetType());
			_unitOfWork = unitOfWork;
            _settings = settings;
			_accommodationController = controller;
		}

		public async Task Handle(UpdateRecentReservationsInSmartHotelRequest message)
		{
            InstellingBase setting = _settings.GetSettings();
            if (await _unitOfWork.UpdateChannels.AsNoTracking().AnyAsync(r => r.RetryCount == 3 && r.Channel == Channel.SmartHOTEL && r.Success == false))
            {				
				_logger.Fatal($"Allotments not updated to channelmanagers for SmartHotel for {setting.CubilisEmail} in {setting.Naam}");
			}
			List<UpdateChannels> updatechannels = await _unitOfWork.UpdateChannels.FindWhere(r => r.Channel == Channel.SmartHOTEL && r.Success == false && r.RetryCount <= 3).ToListAsync();			
			foreach (UpdateChannels updateChannel in updatechannels)
			{
				// Setting four before the attempt keeps the record out of the next run's
				// RetryCount <= 3 filter, whether the attempt succeeds or fails. A failure then
				// ends at five.
				if (updateChannel.RetryCount == 3)
				{
					updateChannel.RetryCount = 4;
				}
				// A blank SmartHOTEL password or hotel code closes the record as successful
				// without sending anything.
				if (!string.IsNullOrWhiteSpace(setting.SmartHotelPassword) && !string.IsNullOrWhiteSpace(setting.SmartHotelHotelCode))
				{
                    Accommodatie acc = _accommodationController.GetById(updateChannel.AccommodationId, false, true);
                    // Availability is read from From to one day past Until.
                    List<Beschikbaarheid> bzlijst = ReserveringLijstController.GetBeschikbaarheid(acc, updateChannel.From, updateChannel.Until.AddDays(1), _unitOfWork);
					List<AllotmentBase> items = SmartHotelBeheerController.GetAllotment(acc, bzlijst, updateChannel.From, updateChannel.Until.AddDays(1), setting, _accommodationController, _unitOfWork);
					if (items.Count > 0)
					{
						string ping = items.ToJson();
						_logger.Info($"Sent allotment to SmartHOTEL for {updateChannel.UpdateType} - {updateChannel.UpdateID} for {setting.SmartHotelHotelCode} in {setting.Naam}: {ping}");
						try
						{
							// A false return and an exception both count as a failed attempt; only
							// the exception stores a message, cut to at most 254 characters.
							if (SmartHotelBeheerController.BezettingBijwerken(items, setting))
							{
								updateChannel.Success = true;
								updateChannel.SendOn = DateTime.UtcNow;
							}
							else { updateChannel.Success = false; updateChannel.RetryCount++; }
						}
						catch (Exception ex)
						{
							updateChannel.Success = false;
							updateChannel.RetryCount++;
							updateChannel.Message = ex.ToString().Substring(0, Math.Min(254, ex.ToString().Length));
						}
					}
					else
					{
						// With no allotments the record is treated as done, without a SendOn time.
						updateChannel.Success = true;
					}
				}
				else
				{
					updateChannel.Success = true;
				}
				// Each record is only marked for update here; nothing is saved until the single
				// commit after the loop.
				_unitOfWork.UpdateChannels.Update(updateChannel);
			}
			await _unitOfWork.CommitAsync();
		}
	}
}

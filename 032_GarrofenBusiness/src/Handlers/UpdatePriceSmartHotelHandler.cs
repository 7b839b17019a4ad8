/*
 * Sends one-night base prices of one accommodation to SmartHOTEL for the date range in the
 * request's update channel record. It returns without doing anything when the SmartHOTEL password
 * or hotel code setting is blank. Otherwise it loads the accommodation and its matching price rows
 * and hands them to the channel manager.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers
{
    public class UpdatePriceSmartHotelHandler : IHandleAsync<UpdatePriceSmartHotel>
	{
		readonly ILog _logger;
		readonly IUnitOfWork _unitOfWork;
		readonly IManageChannelManager _manageChannelmanager;
		readonly ISettingsController _settings;

		public UpdatePriceSmartHotelHandler(
			IManageChannelManager manageChannelmanager,
			ISettingsController settings,
			IUnitOfWork unitOfWork)
		{
			_unitOfWork = unitOfWork;
			_manageChannelmanager = manageChannelmanager;
			_settings = settings;
			_logger = LogManager.GetLogger(GetType());
		}
		public async Task Handle(UpdatePriceSmartHotel message)
		{
            _logger.Info("UpdatePriceCubilisHandler", message);
            InstellingBase setting = _settings.GetSettings();
            if (string.IsNullOrWhiteSpace(setting.SmartHotelPassword) || string.IsNullOrWhiteSpace(setting.SmartHotelHotelCode))
            {
                return;
            }
            Accommodatie acc = _unitOfWork.Accommodatie.FindById(message.UpdateChannel.AccommodationId);
            // Takes only rows with no arrangement, for a single night, not deleted, with Datum
            // inside From..Until, inclusive at both ends.
            List<Boekingstabel> boekingstabel = await _unitOfWork.Boekingstabel.AsNoTracking().Where(b => b.AccommodatieID == message.UpdateChannel.AccommodationId && b.ArrangementID == null && b.AantalNachten == 1
                    && b.Datum >= message.UpdateChannel.From && b.Datum <= message.UpdateChannel.Until && b.IsDeleted == null)
                    .ToListAsync();            
			// An empty result sends nothing, so no call reaches the channel manager.
			if (boekingstabel.Any())
			{
                await _manageChannelmanager.SendPricesAsync(boekingstabel, acc, message.UpdateChannel.From, message.UpdateChannel.Until);
            }
		}
	}
}

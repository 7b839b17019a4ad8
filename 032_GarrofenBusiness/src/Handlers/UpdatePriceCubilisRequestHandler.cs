/*
 * Pushes the single-night prices of one accommodation over a date range to Cubilis through the
 * channel manager. It reads the settings first, then loads the accommodation and its price rows.
 * The channel manager is called only when at least one row exists.
 */
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using System.Data.Entity;

namespace Garrofen.Business.Handlers
{
    public class UpdatePriceCubilisRequestHandler : IHandleAsync<UpdatePriceCubilis>
    {
        private readonly ILog _logger;
        private readonly IUnitOfWork _unitOfWork;

        private readonly IManageChannelManager _manageChannelmanager;

        private readonly ISettingsController _settings;

        public UpdatePriceCubilisRequestHandler(IManageChannelManager manageChannelmanager ,ISettingsController settings, IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
            _manageChannelmanager = manageChannelmanager;
            _settings = settings;
            _logger = LogManager.GetLogger(GetType());
        }

        public async Task Handle(UpdatePriceCubilis message)
        {
            _logger.Info("UpdatePriceCubilisHandler", message);

            InstellingBase settings = _settings.GetSettings();

            // Only send prices to cubilis is there are cubilis settings
            if (!string.IsNullOrWhiteSpace(settings.CubilisEmail) &&
                !string.IsNullOrWhiteSpace(settings.CubilisPassword))
            {

                // The accommodation is looked up by the id in the request's update record.
                var acc = _unitOfWork.Accommodatie.FindById(message.UpdateChannel.AccommodationId);

                // Rows are read without change tracking. They are limited to one-night entries
                // that have no arrangement, are not deleted, and have a date between From and
                // Until, both inclusive.
                List<Boekingstabel> priceItems = await _unitOfWork.Boekingstabel.AsNoTracking()
                    .Where(b => b.AccommodatieID == message.UpdateChannel.AccommodationId
                                && b.ArrangementID == null
                                && b.AantalNachten == 1
                                && b.Datum >= message.UpdateChannel.From
                                && b.Datum <= message.UpdateChannel.Until
                                && b.IsDeleted == null).ToListAsync();

                // With no matching rows nothing is sent and the handler completes without error.
                if (priceItems.Any())
                {
                    // The request's own From and Until are passed on unchanged, together with the
                    // rows and the loaded accommodation.
                    await _manageChannelmanager.SendPricesAsync(priceItems, acc, message.UpdateChannel.From,
                        message.UpdateChannel.Until);
                }
            }
        }

        
    }
}

/*
 * Sends a prepared set of price rows for one accommodation to the channel manager, but only when a
 * Cubilis e-mail and password are configured; otherwise it returns without sending. Before
 * sending, it caps the request's end date at just under two years ahead. When the request carries
 * a progress reporter, it sets that reporter to a half-done state before the send and to finished
 * after it.
 */
using System;
using System.Data.Entity;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class UpdatePricesNightlyCubilisRequestHandler : IHandleAsync<UpdatePricesNightlyCubilisRequest>
    {
        private readonly ILog _logger;
        /// <summary>
        /// Does the actual price send; this class only gates the call, bounds the dates and reports
        /// progress.
        /// </summary>
        private readonly IManageChannelManager _manageChannelmanager;
        private readonly ISettingsController _settings;
        

        public UpdatePricesNightlyCubilisRequestHandler(IManageChannelManager manageChannelmanager,
            ISettingsController settings,
            IUnitOfWork unitOfWork)
        {
            _manageChannelmanager = manageChannelmanager;
            _settings = settings;
            _logger = LogManager.GetLogger(GetType());
        }
        
        public async Task Handle(UpdatePricesNightlyCubilisRequest message)
        {
            _logger.Info("UpdatePricesNightlyCubilisRequestHandler", message);
            var setting = _settings.GetSettings();
            if (string.IsNullOrWhiteSpace(setting.CubilisEmail) || string.IsNullOrWhiteSpace(setting.CubilisPassword)) {return;}
            // Caps against the date two years ahead: if that is day D, any Until on or after D
            // becomes D minus one day, keeping the current time of day. The change is written back
            // onto the message.
            if (message.Until >= DateTime.Now.AddYears(2).Date) message.Until = DateTime.Now.AddYears(2).AddDays(-1);
            // ReportProgress is optional; a null reporter skips both progress updates.
            if( message.ReportProgress != null)
            {
                message.ReportProgress.CurrentState = "Bijwerken prijzen ...";
                message.ReportProgress.PercentageDone = 50;
            }
            await _manageChannelmanager.SendPricesAsync(message.BijTeWerken, message.Accommodatie, message.From, message.Until);
            
            // Reached only when SendPricesAsync completes; an exception from the send leaves
            // progress at 50.
            if (message.ReportProgress != null)
            {
                message.ReportProgress.CurrentState = "Bijwerken prijzen klaar.";
                message.ReportProgress.PercentageDone = 100;
            }
        }
    }
}

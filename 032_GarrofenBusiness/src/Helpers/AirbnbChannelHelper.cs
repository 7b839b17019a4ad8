/*
 * Implements the Airbnb channel on top of ChannelHelperBase, but sends nothing: the allotment,
 * promotion and price calls all return at once without contacting any service. The shared
 * dependencies go to the base class, and only the correction helper is kept here.
 */
using Garrofen.Business.Interfaces;
using ServiceStack.Logging;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Data.Models;
using Garrofen.Data.Interfaces;
using ServiceStack;
using Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference;
using System.Data.Entity;
using Newtonsoft.Json;
using System.Net.Http;
using System.Net.Http.Headers;
using Garrofen.ReserveringsProgramma.Controllers;
using Garrofen.Business.Interfaces.Helpers;

namespace Garrofen.Business.Helpers
{
    public class AirbnbChannelHelper : ChannelHelperBase
    {
        private readonly IChannelCorrectionHelper _channelCorrectionHelper;

        public AirbnbChannelHelper(IUnitOfWork unitOfWork, IAccommodationController accommodationController, ISettingsController settings, IChannelCorrectionHelper channelCorrectionHelper) : base(unitOfWork, accommodationController, settings)
        {
            _channelCorrectionHelper = channelCorrectionHelper;
        }

        /// <summary>
        /// Empty body, so availability for this channel is never pushed, whatever the date range or
        /// isNightly flag.
        /// </summary>
        public override void SendAllotment(Accommodatie accommodation, List<Beschikbaarheid> beschikbaarheid, DateTime from, DateTime until, bool isNightly)
        {
        }

        /// <summary>
        /// Completes at once with an empty string as the result, and nothing is sent for the
        /// promotion.
        /// </summary>
        public override Task<string> SendPromotion(Actie actie, List<AccommodatieChannelSetting> accommodaties, List<Rateplan> rateplans)
        {
            return Task.FromResult("");
        }

        /// <summary>
        /// Returns an already completed task, so awaiting callers carry on immediately, with or
        /// without isFullSync.
        /// </summary>
        public override Task SendPricesAsync(List<Boekingstabel> boekingstabel, Accommodatie accommodatie, List<Rateplan> rateplans, bool isFullSync = false)
        {
            return Task.CompletedTask;
        }
    }
}

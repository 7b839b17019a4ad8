/*
 * Sends an accommodation's allotment, prices and restrictions to Cubilis through static
 * CubilisBeheerController calls, using settings from the settings controller. SendAllotment gets
 * allotment for a date range, rewrites each entry's availability through the channel correction
 * helper, logs it as XML and sends it. SendPricesAsync builds rates and restrictions with the
 * shared helpers, keeps only the rate plan and room pairs that Cubilis reports as known, and sends
 * prices and restrictions in two separate calls. Promotions aren't sent: SendPromotion returns an
 * empty string.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Rateplan = Garrofen.Data.Models.Rateplan;
using Garrofen.ReserveringsProgramma.Controllers;
using Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference;
using Garrofen.Shared;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using ChannelType = Garrofen.Data.Models.ChannelType;

namespace Garrofen.Business.Helpers
{
    public class CubilisChannelHelper : ChannelHelperBase
    {
        private readonly IChannelCorrectionHelper _channelCorrectionHelper;

        public CubilisChannelHelper(IUnitOfWork unitOfWork, IAccommodationController accommodationController, ISettingsController settings, IChannelCorrectionHelper channelCorrectionHelper) : base(unitOfWork, accommodationController, settings)
        {
            _channelCorrectionHelper = channelCorrectionHelper;
        }

        public override Task<string> SendPromotion(Actie actie, List<AccommodatieChannelSetting> accommodaties, List<Rateplan> rateplans)
        {
            return Task.FromResult("");
        }

        public override void SendAllotment(Accommodatie accommodation, List<Beschikbaarheid> beschikbaarheid, DateTime from, DateTime until, bool isNightly)
        {
            var setting = _settings.GetSettings();
            // The correction helper is set up for this channel, CubilisId and date range before
            // any allotment entry is corrected below.
            _channelCorrectionHelper.Init(Channel.Cubilis, accommodation.CubilisId, from, until);
            var allotment = CubilisBeheerController.GetAllotment(accommodation, beschikbaarheid, from, until, setting, _accommodationController, _unitOfWork);
            // Availability arrives as a string, is parsed to an int, and is corrected with the
            // entry's start date before being stored back as a string. A non-numeric value makes
            // int.Parse throw.
            allotment.ForEach(a => a.Availability = _channelCorrectionHelper.NewAvailability(a.Start, int.Parse(a.Availability)).ToString());
            if (allotment.Count > 0)
            {
                string xml = XmlConverter<List<AllotmentBase>>.ToXML(allotment);

                // The XML is logged in the pieces that Split(30000) yields, each tagged with its
                // index.
                var logParts = xml.Split(30000).ToArray();
                for (int i = 0; i < logParts.Count(); i++)
                {
                    _logger.Debug(string.Format(@"Sent allotment to Cubilis for {0} in {1} ({2}): {3}", setting.CubilisEmail, setting.Naam, i, logParts[i]));
                }


                CubilisBeheerController.BezettingBijwerken(allotment, setting);
            }
            else
            {
                // An empty allotment is logged as fatal, and nothing is sent to Cubilis.
                _logger.Fatal("No allotment for " + setting.CubilisEmail + " in " + setting.Naam);
            }
        }

        public override async Task SendPricesAsync(List<Boekingstabel> boekingstabel, Accommodatie accommodatie, List<Rateplan> rateplans, bool isFullSync = false)
        {
            if (string.IsNullOrWhiteSpace(accommodatie.ChannelManagerRateCode))
            {
                await Task.CompletedTask;
            }

            // Rate plans without a ChannelManagerCode are dropped before rates and restrictions
            // are built.
            rateplans = rateplans.Where(r => !string.IsNullOrWhiteSpace(r.ChannelManagerCode)).ToList();

            var settings = _settings.GetSettings();
            _logger.Debug(@"Sent Prices for Cubilis for " + settings.CubilisEmail + " in " + settings.Naam);

            // Rates use substractDay false with "999900" as the zero-price value, while the
            // restrictions below use substractDay true.
            List<RateBase> availablePrices = GetRates(boekingstabel, accommodatie.ChannelManagerRateCode, accommodatie.CubilisId,
                                           rateplans, false, "999900", accommodatie, ChannelType.Cubilis);
            List<RestrictionBase> availableRestrictions = GetRestrictions(boekingstabel, accommodatie.ChannelManagerRateCode, accommodatie.CubilisId,
                                                                  rateplans, substractDay: true, ChannelType.Cubilis);
            // Fetches the rate codes Cubilis knows, each with its room ids, for the filter that
            // follows. Example: if code R1 has rooms 10 and 11, entries R1/10 and R1/11 are kept,
            // while R1/12 and any entry on an unknown code are dropped.
            var ratecodes = CubilisBeheerController.GetRateCodes(settings);

            // Let Cubilis validate the rates and restrictions so that the process doesn't crash if Cubilis doesn't accept something
            // Check for unknown RateIDs and RoomIDs and filter these out
            availablePrices = availablePrices.Where(r => ratecodes.Any(rate => rate.Id == r.RatePlanCode && rate.RoomIds.Contains(r.RoomId))).Distinct().ToList();
            availableRestrictions = availableRestrictions.Where(r => ratecodes.Any(rate => rate.Id == r.RatePlanCode && rate.RoomIds.Contains(r.RoomId))).Distinct().ToList();

            // Prices and restrictions go out in two calls: first the prices with no restrictions,
            // then an empty rate list with the restrictions.
            CubilisBeheerController.PrijzenEnRestrictiesBijwerken(availablePrices, (List<RestrictionBase>)null, settings);
            CubilisBeheerController.PrijzenEnRestrictiesBijwerken(new List<RateBase>(), availableRestrictions, settings);

            // All the work above runs synchronously, so the returned task is already complete.
            await Task.CompletedTask;
        }
    }
}

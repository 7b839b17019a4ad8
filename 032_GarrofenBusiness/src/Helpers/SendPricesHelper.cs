/*
 * Sends accommodation prices and rateplans to a booking channel. The parameterless-batch entry
 * point checks that the account for the current database has Booking.com active, then queues one
 * pricing batch of eligible accommodation IDs. The batch method works through those IDs from today
 * to 18 months ahead. Under ModelB it builds price rows from a dispatched free-period request;
 * otherwise it loads one-night price rows. Both paths raise prices by the channel surcharge and
 * attach filtered rateplans before handing everything to the channel helper from the factory.
 */
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Gateways.Interfaces.Account;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;

using ServiceStack.Logging;

namespace Garrofen.Business.Helpers
{
    public class SendPricesHelper : ISendPricesHelper
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly IChannelHelperFactory _channelHelperFactory;
        private readonly IAccountGateway _accountGateway;
        private readonly IChannelManagerBatchHelper _batchHelper;
        private readonly IDispatcher _dispatcher;
        /// <summary>
        /// Created from the runtime type in the constructor, so log entries carry the concrete
        /// class name.
        /// </summary>
        private readonly ILog _logger;

        public SendPricesHelper(
            IUnitOfWork unitOfWork,
            IChannelHelperFactory channelHelperFactory,
            IChannelManagerBatchHelper batchHelper,
            IAccountGateway accountGateway,
            IDispatcher dispatcher)
        {

            _unitOfWork = unitOfWork;
            _batchHelper = batchHelper;
            _dispatcher = dispatcher;
            _channelHelperFactory = channelHelperFactory;
            _accountGateway = accountGateway;
            _logger = LogManager.GetLogger(GetType());
        }


        #region Advanced

        /// <summary>
        /// Adds back the value of every action whose key is not in allowedActions. Example:
        /// PrijsWaarde 100, Actions {5: 10, 7: 15}, allowed [5] gives 100 + 15 = 115. With null
        /// Actions the price is returned unchanged.
        /// </summary>
        private static decimal GetPriceWithoutDiscount(Boekingstabel item, List<int> allowedActions)
        {
            var price = item.PrijsWaarde;
            if (item.Actions != null)
            {
                foreach (var action in item.Actions)
                {
                    if (!allowedActions.Contains(action.Key))
                    {
                        price = price + action.Value;
                    }
                }
            }

            return price;
        }

        public async Task SendPricesAsync(ChannelType channelType)
        {
            // Takes the first account whose Database matches the unit of work's database name; a
            // missing or inactive account ends the call without queueing anything.
            var account = _accountGateway.GetAccounts().Where(x => x.Database == _unitOfWork.DatabaseName).FirstOrDefault();
            if (account == null || !account.IsBookingComActive)
            {
                _logger.Warn("Not updating rates and restrictions because Booking.com integration is not activated in account for " + _unitOfWork.DatabaseName);
                return;
            }

            // Send to all PriceLive-accommodations
            var accommodatieIds = await _unitOfWork.AccommodatieChannelSetting.IncludeOptimized(acs => acs.Accommodatie)
                                                     .Where(acs => acs.ChannelType == (int)ChannelType.BookingCom && acs.ChannelPriceType != (int)ChannelPriceType.NotAvailable
                                                                   && acs.ChannelAccommodatieIdentifier != null && acs.ChannelAccommodatieIdentifier != string.Empty
                                                                   && acs.Accommodatie.IsDeleted == null)
                                                     .Select(acs => acs.Accommodatie.ID)
                                                     .ToArrayAsync();

            // The IDs come from Booking.com channel settings with a price type other than
            // NotAvailable, a non-empty identifier and an undeleted accommodation. They are queued
            // as a single Pricing batch under the channelType given.
            await _batchHelper.QueueBatchAsync(channelType, UpdateType.Pricing, accommodatieIds);
        }

        public async Task SendPricesBatchAsync(ChannelType channelType, int[] accommodatieIds)
        {
            // The window runs from local midnight today to the same date 18 months on; the
            // non-ModelB query includes both ends.
            var from = DateTime.Now.Date;
            var until = DateTime.Now.Date.AddMonths(18);
            // Only the non-ModelB path passes this flag; the ModelB path goes through the overload
            // below, which sends with false.
            const bool onlyPartialUpdate = true;

            var hasErrors = false;
            // Holds only the message of the latest failure.
            var errorsStr = "";

            // Channel settings are included so the lookup in the loop and RaisePricesForChannel
            // work on loaded data.
            var accommodatiesToUpdate = _unitOfWork.Accommodatie
                .IncludeOptimized(a => a.AccommodatieChannelSettings)
                .Where(x => accommodatieIds.Contains(x.ID))
                .ToList();

            // All rateplan-accommodation links for the batch are read once, untracked, and
            // filtered per accommodation in memory.
            var rateplanAccommodatios = await _unitOfWork.RateplanAccommodation
                .AsNoTracking()
                .Where(x => accommodatieIds.Contains(x.AccommodationID))
                .ToListAsync();

            var account = _accountGateway.GetAccounts().Where(x => x.Database == _unitOfWork.DatabaseName).FirstOrDefault();
            // Read once, so every accommodation in the batch takes the same branch.
            var pricingModel = account.BookingComPricingModel;

            var helper = _channelHelperFactory.Create(channelType);

            foreach (var accommodatieToUpdate in accommodatiesToUpdate)
            {
                var accommodatieChannelSetting = accommodatieToUpdate
                    .AccommodatieChannelSettings
                    .FirstOrDefault(x => x.ChannelType == (int)channelType);

                // ModelB skips any accommodation that has no setting for this channel.
                if (pricingModel == BookingComPricingModel.ModelB)
                {
                    if (accommodatieChannelSetting == null)
                    {
                        continue;
                    }

                    // IDs of actions flagged MeenemenInBellVillaTor. They go to the request as
                    // allowed discounts and are then used to add back every other action.
                    var allowedActions = await _unitOfWork.Actie
                        .FindWhere(a => a.MeenemenInBellVillaTor == true)
                        .Select(a => a.ID)
                        .ToListAsync();

                    // Guests stay 2 unless the minimum persons equals the sleeping places, then
                    // the minimum is used. Adults is the larger of guests and the minimum (default
                    // 2). Example: minimum 4, places 6 gives guests 2 and Adults 4. Minimum 1,
                    // places 1 gives Adults 1.
                    var guests = 2;
                    if (accommodatieToUpdate.MinAantalPersonen == accommodatieToUpdate.Slaapplaatsen)
                    {
                        guests = accommodatieToUpdate.MinAantalPersonen ?? 2;
                    }

                    var boekingen = new List<Boekingstabel>();

                    // Master accommodations are queried by their reservation group (0 when unset)
                    // with no ObjectId; others are queried by their own ID.
                    var cost = await _dispatcher.DispatchWithResultAsync(new GetFreePeriodsMelrevanRequest
                    {
                        Adults = Math.Max(guests, accommodatieToUpdate.MinAantalPersonen ?? 2),
                        ForceGroup = accommodatieToUpdate.IsMaster,
                        Group = accommodatieToUpdate.IsMaster ? new List<int> { accommodatieToUpdate.ReserveringGroepID ?? 0 } : new List<int>(),
                        ObjectId = accommodatieToUpdate.IsMaster ? (int?)null : accommodatieToUpdate.ID,
                        From = from,
                        Until = until,
                        forceUntil = true,
                        AllowedDiscounts = allowedActions,
                        ForceDirectBookTable = true
                    });

                    // The results are taken as Boekingstabel rows, and each PrijsWaarde is
                    // replaced by the price with non-allowed actions added back.
                    boekingen = cost.ConvertAll<Boekingstabel>(c => c);
                    boekingen.ForEach(p => p.PrijsWaarde = GetPriceWithoutDiscount(p, allowedActions));

                    if (boekingen.Any())
                    {
                        // This overload always targets Booking.com, loads its own rateplan links
                        // and sends a full update.
                        await SendPricesAsync(ChannelType.BookingCom, boekingen, accommodatieToUpdate, from, until);
                    }
                }
                else
                {
                    // Only one-night, non-arrangement, undeleted rows dated inside the window are
                    // sent.
                    var boekingen = await _unitOfWork.Boekingstabel.AsNoTracking().Where(b =>
                        b.AccommodatieID == accommodatieToUpdate.ID &&
                        b.ArrangementID == null &&
                        b.AantalNachten == 1 &&
                        b.Datum >= from && b.Datum <= until &&
                        b.IsDeleted == null).ToListAsync();

                    if (boekingen.Any())
                    {
                        // Mutates the loaded rows in place before rateplans are chosen and prices
                        // are sent.
                        RaisePricesForChannel(channelType, boekingen, accommodatieToUpdate);

                        // A deferred query over the in-memory links, holding only this
                        // accommodation's rateplan IDs.
                        var restrictToRateplanIds = rateplanAccommodatios
                            .Where(x => x.AccommodationID == accommodatieToUpdate.ID)
                            .Select(x => x.RateplanID);

                        var rateplans = GetAvailableRateplans(boekingen, channelType, restrictToRateplanIds);
                        // When this accommodation has no links, any rateplan linked to an
                        // accommodation in the batch is also dropped, so it keeps only unlinked
                        // plans.
                        if (!restrictToRateplanIds.Any())
                        {
                            var rateplanIdsWithRestrictions = rateplanAccommodatios.Select(x => x.RateplanID).Distinct().ToList();
                            rateplans = rateplans.Where(x => !rateplanIdsWithRestrictions.Contains(x.ID)).ToList();
                        }

                        try
                        {
                            // A failure is logged and recorded rather than thrown here.
                            await helper.SendPricesAsync(boekingen, accommodatieToUpdate, rateplans, onlyPartialUpdate);
                        }
                        catch (Exception ex)
                        {
                            hasErrors = true;
                            errorsStr = string.Format("Accommodation ID: {0}, Exception message: {1}",
                                accommodatieToUpdate.ID, ex.Message);
                            _logger.Error(errorsStr, ex);
                        }
                    }
                }

                // Checked after each accommodation, so the first failure throws at the end of that
                // iteration and later accommodations in the batch are not sent.
                if (hasErrors)
                {
                    throw new InvalidOperationException(string.Format("Sending prices failed for one or more accommodations. Database: {0}. Channel: {1}. Message: {2}", _unitOfWork.DatabaseName, channelType, errorsStr));
                }
            }
        }

        /// <summary>
        /// Used by the ModelB path. The rows must be non-empty, because GetAvailableRateplans takes
        /// Min and Max over them.
        /// </summary>
        public async Task SendPricesAsync(ChannelType channelType, List<Boekingstabel> bijTeWerken, Accommodatie accommodatie, DateTime from, DateTime until)
        {
            var helper = _channelHelperFactory.Create(channelType);

            RaisePricesForChannel(channelType, bijTeWerken, accommodatie);

            var restrictToRateplanIds = await _unitOfWork.RateplanAccommodation
                .AsNoTracking()
                .Where(x => x.AccommodationID == accommodatie.ID)
                .Select(x => x.RateplanID)
                .ToListAsync();

            // An empty link list means only rateplans linked to no accommodation are kept.
            var rateplans = GetAvailableRateplans(bijTeWerken, channelType, restrictToRateplanIds);

            await helper.SendPricesAsync(bijTeWerken, accommodatie, rateplans, false);
        }

        private void RaisePricesForChannel(ChannelType channelType, List<Boekingstabel> boekingstabel, Accommodatie accommodatie)
        {
            // Takes the accommodation's first setting for this channel. A missing setting or a
            // zero Toeslag leaves every row unchanged.
            var channelSettings = accommodatie.AccommodatieChannelSettings.Where(x => x.ChannelType == (int)channelType).FirstOrDefault();

            var toeslag = channelSettings?.Toeslag ?? 0;

            if (toeslag == 0)
            {
                return;
            }

            boekingstabel.ForEach(p =>
            {
                p.SingleStay = GetRaisedPrice(p.SingleStay, channelSettings.ToeslagIsPercentage, toeslag);
                // PrijsWaarde is not nullable, hence the fallback to 0.
                p.PrijsWaarde = GetRaisedPrice(p.PrijsWaarde, channelSettings.ToeslagIsPercentage, toeslag) ?? 0;
                p.TripleStay = GetRaisedPrice(p.TripleStay, channelSettings.ToeslagIsPercentage, toeslag);
                p.QuadStay = GetRaisedPrice(p.QuadStay, channelSettings.ToeslagIsPercentage, toeslag);

                // ExtraPerson is raised only by percentage. A fixed surcharge leaves it as is.
                if (channelSettings.ToeslagIsPercentage)
                {
                    if (p.ExtraPerson.HasValue)
                    {
                        p.ExtraPerson = decimal.Round(p.ExtraPerson.Value + ((p.ExtraPerson.Value / 100) * toeslag), MidpointRounding.AwayFromZero);
                    }
                }
            });
        }

        /// <summary>
        /// A null or zero price is returned as given, so null stays null. A percentage is rounded
        /// to whole units away from zero: 80 at 15 gives 92, and 10.50 at 5 gives 11.025, rounded
        /// to 11. A fixed amount is added unrounded: 80 + 15 = 95.
        /// </summary>
        private decimal? GetRaisedPrice(decimal? price, bool isPercentage, decimal raiseByAmount)
        {
            var check = price ?? 0;

            if (check == 0)
            {
                return price;
            }

            if (isPercentage)
            {
                var percentage = (check / 100) * raiseByAmount;
                return decimal.Round(check + percentage, MidpointRounding.AwayFromZero);
            }

            return check + raiseByAmount;
        }

        private List<Rateplan> GetAvailableRateplans(List<Boekingstabel> boekingen, ChannelType channelType, IEnumerable<int> restrictToRateplanIds)
        {
            // Throws on an empty list; both callers pass only non-empty rows.
            var totEnMet = boekingen.Max(b => b.EindDatum);
            var vanaf = boekingen.Min(b => b.Datum);

            // Keeps undeleted rateplans that overlap the rows' span, with strict comparisons at
            // both ends.
            var rateplans = _unitOfWork.Rateplan
                .FindAll()
                .Where(r => r.IsDeleted == null && r.Vanaf < totEnMet && vanaf < r.TotenMet).ToList();

            // Built over the full overlapping list, so closures, channel settings and links below
            // are loaded for every overlapping plan, even those filtered out.
            var rateplanIds = rateplans.Select(r => r.ID);

            var restrictions = _unitOfWork.RateplanClosed
                .FindWhere(r => rateplanIds.Contains(r.RatePlanID)).ToList();

            foreach (var rateplan in rateplans)
            {
                rateplan.RateplanClosed = restrictions.Where(r => r.RatePlanID == rateplan.ID).ToList();
            }

            // Check if rateplan has to be send to specific accommodation
            if (restrictToRateplanIds.Any())
            {
                // Linked accommodations see only their own rateplans.
                rateplans = rateplans.Where(x => restrictToRateplanIds.Contains(x.ID)).ToList();
            }
            else
            {
                // Check if rateplan is linked to one or more accommodations
                var rateplansWithAccs = _unitOfWork.RateplanAccommodation
                    .AsNoTracking()
                    .Where(x => x.AccommodationID != 0)
                    .Select(r => r.RateplanID);

                rateplans = rateplans.Where(x => !rateplansWithAccs.Contains(x.ID)).ToList();
            }

            // Only settings for this channel with a non-empty rate code are attached.
            var csRateplans = _unitOfWork.RateplanChannelSetting
                .FindWhere(x => x.ChannelRateCode != null && x.ChannelRateCode != string.Empty && x.ChannelType == (int)channelType && rateplanIds.Contains(x.RateplanID))
                .ToList();

            foreach (var rateplan in rateplans)
            {
                rateplan.RateplanChannelSettings = csRateplans.Where(x => x.RateplanID == rateplan.ID).ToList();
            }

            // Each returned rateplan carries all of its accommodation links, not only the one
            // being sent.
            var linkedAccommodationsRateplans = _unitOfWork.RateplanAccommodation
                .FindWhere(x => rateplanIds.Contains(x.RateplanID))
                .ToList();

            foreach (var rateplan in rateplans)
            {
                rateplan.RateplanAccommodation = linkedAccommodationsRateplans.Where(x => x.RateplanID == rateplan.ID).ToList();
            }

            return rateplans;
        }
        #endregion
    }
}

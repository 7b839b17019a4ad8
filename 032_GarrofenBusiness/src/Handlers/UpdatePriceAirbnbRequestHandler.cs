/*
 * Pushes accommodation prices to Airbnb, either for one changed period or nightly for every
 * listing. Both handlers choose one accommodation per Airbnb listing identifier, masters first and
 * then the lowest ID, and pass it to UpdatePrices. That method checks that Airbnb is configured
 * and moves the period start forward to today. It fetches free periods with prices through the
 * dispatcher, adds back discounts that are not allowed, applies the listing's surcharge, and sends
 * the list through AirbnbController. A refreshed token is saved to the settings row and committed.
 * The outcome is published as a PriceSyncCompleted event, and a failure is also rethrown.
 */
using Garrofen.Airbnb;
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Events;
using Garrofen.Events.Accommodations;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Caching;
using ServiceStack.Logging;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers
{
    public partial class UpdatePriceAirbnbRequestHandler : IHandleAsync<UpdatePriceAirbnbRequest>, IHandleAsync<UpdatePricesNightlyAirbnbRequest>
    {
        private readonly ILog _logger;
        private readonly IUnitOfWork _unitOfWork;
        private readonly IPublishEvent _eventPublisher;
        private readonly IDispatcher _dispatcher;
        private readonly ICacheClient _cacheClient;

        public UpdatePriceAirbnbRequestHandler(IUnitOfWork unitOfWork, IPublishEvent eventPublisher, IDispatcher dispatcher, ICacheClient cacheClient)
        {
            _unitOfWork = unitOfWork;
            _eventPublisher = eventPublisher;
            _dispatcher = dispatcher;
            _cacheClient = cacheClient;
            _logger = LogManager.GetLogger(GetType());
        }

        /// <summary>
        /// Handle single reservation changes
        /// </summary>
        /// <param name="message">UpdatePriceAirbnbRequest message</param>
        public async Task Handle(UpdatePriceAirbnbRequest message)
        {
            _logger.Info("UpdatePriceAirbnbRequestHandler", message);
            // Collects the Airbnb listing identifiers set on the changed accommodation. If it has
            // none, nothing is sent.
            var identifier = _unitOfWork.AccommodatieChannelSetting.FindWhere(a => a.AccommodatieID == message.UpdateChannel.AccommodationId && a.ChannelType == (int)ChannelType.Airbnb).Select(a => a.ChannelAccommodatieIdentifier);
            if (!identifier.Any())
            {
                return;
            }

            // Finds every accommodation that shares one of those identifiers, so a change to any
            // member of a group updates the listing through the one accommodation chosen for the
            // group.
            var accIds = _unitOfWork.AccommodatieChannelSetting.FindWhere(a => identifier.Contains(a.ChannelAccommodatieIdentifier) && a.ChannelType == (int)ChannelType.Airbnb).Select(a => a.AccommodatieID);

            //because we update the complete group, get first accommodation from a sorted list with Arrangementen first, so we know we get the correct api details.
            var acc = _unitOfWork.Accommodatie.AsNoTracking().OrderByDescending(a => a.IsMaster).ThenBy(a => a.ID).Where(a => accIds.Contains(a.ID)).FirstOrDefault();

            // A full price update type requests a full update; any other type sends only the changed
            // period.
            await UpdatePrices(acc.ID, message.UpdateChannel.From, message.UpdateChannel.Until, message.UpdateChannel.UpdateType == UpdateType.PricesFull);
        }

        /// <summary>
        /// Nightly: a full update of the next two years for each Airbnb listing, through its first
        /// accommodation (masters first) as a single change does.
        /// </summary>
        public async Task Handle(UpdatePricesNightlyAirbnbRequest message)
        {
            _logger.Info("UpdatePricesNightlyAirbnbRequest", message);
            // Only Airbnb settings with a non-empty identifier count as listings.
            var listings = _unitOfWork.AccommodatieChannelSetting.AsNoTracking()
                .Where(a => a.ChannelType == (int)ChannelType.Airbnb && a.ChannelAccommodatieIdentifier != null && a.ChannelAccommodatieIdentifier != "")
                .Select(a => new { a.ChannelAccommodatieIdentifier, a.AccommodatieID }).ToList();
            // Non-deleted accommodations are loaded into memory once, so the loop below does not
            // query per listing.
            var accommodations = _unitOfWork.Accommodatie.AsNoTracking().Where(a => a.IsDeleted == null).Select(a => new { a.ID, a.IsMaster }).ToList();
            // Grouping by identifier sends each listing once, even when several accommodations
            // point to it.
            foreach (var listing in listings.GroupBy(l => l.ChannelAccommodatieIdentifier))
            {
                // Prefers a master, then the lowest ID. If every linked accommodation is deleted,
                // acc is null and the listing is skipped.
                var acc = accommodations.Where(a => listing.Any(l => l.AccommodatieID == a.ID)).OrderByDescending(a => a.IsMaster).ThenBy(a => a.ID).FirstOrDefault();
                if (acc != null)
                {
                    // Each update is awaited in turn, and UpdatePrices rethrows failures, so one
                    // failing listing stops the listings after it. The range runs from today to
                    // the day before the same date two years later.
                    await UpdatePrices(acc.ID, DateTime.Now.Date, DateTime.Now.AddYears(2).AddDays(-1).Date, true);
                }
            }
        }

        /// <summary>
        /// Starts from PrijsWaarde and adds back the value of every action whose key is not in
        /// allowedActions. For example, with price 90, actions {3: 10, 8: 5} and allowed [8], the
        /// result is 100.
        /// </summary>
        private static decimal GetPriceWithoutDiscount(Boekingstabel item, List<int> allowedActions)
        {
            decimal price = item.PrijsWaarde;
            if (item.Actions != null)
            {
                foreach (var i in item.Actions)
                {
                    //price calculation is done by garrofen, so we only want correct discounts subtracted.
                    if (!allowedActions.Contains(i.Key))
                    {
                        price += i.Value;
                    }
                }
            }
            return price;
        }

        /// <summary>
        /// The order is: guard checks, period clamp, price fetch, surcharge, then send. Returning
        /// early skips the send and publishes no event.
        /// </summary>
        private async Task UpdatePrices(int accommodation, DateTime from, DateTime until, bool fullUpdate)
        {
            // if airbnb is active
            if (!_unitOfWork.AccommodatieChannelSetting.AsNoTracking().Any(x => x.ChannelType == (int)ChannelType.Airbnb))
            {
                // If no Airbnb channel setting exists for any accommodation, the whole update is
                // skipped.
                return;
            }

            // A deleted or unknown accommodation ends the update. Its channel settings are loaded
            // along with it for the lookup below.
            var acc = _unitOfWork.Accommodatie.IncludeOptimized(x => x.AccommodatieChannelSettings).Where(x => x.IsDeleted == null && x.ID == accommodation).FirstOrDefault();
            if (acc == null)
            {
                return;
            }

            //we use accommodation id that has a setting.
            var setting = acc.AccommodatieChannelSettings.Where((s) => s.ChannelType == (int)ChannelType.Airbnb && !string.IsNullOrWhiteSpace(s.ChannelAccommodatieIdentifier)).FirstOrDefault();
            // The update needs a setting with an Airbnb identifier, because that identifier tells
            // Airbnb which listing to change.
            if (setting == null)
            {
                return;
            }

            // cant update past period
            if (until < DateTime.Now.Date)
                return;

            // A period that starts in the past is cut to begin today. A period that ends before
            // today has already returned.
            if (from < DateTime.Now.Date)
                from = DateTime.Now.Date;

            List<Boekingstabel> list = new List<Boekingstabel>();

            // convert prices to airbnb values
            List<int> allowedActions = await _unitOfWork.Actie.FindWhere(a => a.MeenemenInBellVillaTor == true).Select(a => a.ID).ToListAsync();

            // use prices of BB getPeriod database
            int numPeople = 2;
            // The occupancy used for the price stays at 2 unless the minimum number of persons
            // equals the number of sleeping places.
            if (acc.MinAantalPersonen == acc.Slaapplaatsen)
            {
                numPeople = acc.MinAantalPersonen ?? 2;
            }

            // Adults is the larger of numPeople and the minimum number of persons. For example,
            // min 4 with 6 sleeping places gives max(2, 4) = 4, and min 3 with 3 places gives 3. A
            // master asks for its reservation group (0 when none) instead of a single object ID.
            var periods = await _dispatcher.DispatchWithResultAsync(new GetFreePeriodsMelrevanRequest()
            {
                Adults = Math.Max(numPeople, acc.MinAantalPersonen ?? 2),
                ForceGroup = acc.IsMaster,
                Group = acc.IsMaster ? new List<int> { acc.ReserveringGroepID ?? 0 } : new List<int>(),
                ObjectId = acc.IsMaster ? null : (int?)acc.ID,
                From = from,
                Until = until,
                forceUntil = true,
                AllowedDiscounts = allowedActions,
                ForceDirectBookTable = true
            });

            // Treats each result as a Boekingstabel so the pricing below and the controller work
            // on the base type.
            list = periods.ConvertAll((BoekingsTabelWithCost c) =>
            {
                return c as Boekingstabel;
            });

            // Changes each period in place. Any later step that reads the list sees the adjusted
            // prices.
            list.ForEach(p =>
            {
                //ignore price calculation and discounts, always calculate price again to maintain single price availability.
                p.PrijsWaarde = GetPriceWithoutDiscount(p, allowedActions);

                // A null Toeslag is not equal to 0M, so it goes on. It adds nothing but still
                // rounds prices to whole units.
                if (setting.Toeslag == 0M) // if the field is left blanc by user, stop to add/subtract Airbnb fees
                {
                    return;
                }

                if (setting.ToeslagIsPercentage)
                {
                    // Percentage surcharge rounded away from zero. For example, 95 with 15 gives
                    // 95 + 14.25 = 109.25, which rounds to 109. An occupancy price that is null
                    // starts from the already adjusted PrijsWaarde.
                    p.PrijsWaarde = decimal.Round(p.PrijsWaarde + p.PrijsWaarde / 100 * setting.Toeslag.GetValueOrDefault(), MidpointRounding.AwayFromZero);
                    p.SingleStay = decimal.Round((p.SingleStay ?? p.PrijsWaarde) + (p.SingleStay ?? p.PrijsWaarde) / 100 * setting.Toeslag.GetValueOrDefault(), MidpointRounding.AwayFromZero);
                    p.TripleStay = decimal.Round((p.TripleStay ?? p.PrijsWaarde) + (p.TripleStay ?? p.PrijsWaarde) / 100 * setting.Toeslag.GetValueOrDefault(), MidpointRounding.AwayFromZero);
                    p.QuadStay = decimal.Round((p.QuadStay ?? p.PrijsWaarde) + (p.QuadStay ?? p.PrijsWaarde) / 100 * setting.Toeslag.GetValueOrDefault(), MidpointRounding.AwayFromZero);
                }
                else
                {
                    // A fixed amount is added. decimal.Round without a mode uses banker's
                    // rounding, so 120.5 becomes 120, unlike the percentage branch.
                    p.PrijsWaarde = decimal.Round(p.PrijsWaarde + setting.Toeslag.GetValueOrDefault());
                    p.SingleStay = decimal.Round((p.SingleStay ?? p.PrijsWaarde) + setting.Toeslag.GetValueOrDefault());
                    p.TripleStay = decimal.Round((p.TripleStay ?? p.PrijsWaarde) + setting.Toeslag.GetValueOrDefault());
                    p.QuadStay = decimal.Round((p.QuadStay ?? p.PrijsWaarde) + setting.Toeslag.GetValueOrDefault());
                }
                // ExtraPerson gets the surcharge only in percentage mode. A fixed amount leaves it
                // unchanged.
                if (p.ExtraPerson != null && setting.ToeslagIsPercentage)
                {
                    p.ExtraPerson = decimal.Round(p.ExtraPerson.Value + p.ExtraPerson.Value / 100 * setting.Toeslag.GetValueOrDefault(), MidpointRounding.AwayFromZero);
                }
            });

            // update availability with values
            Instelling settings = _unitOfWork.Instelling.FindAll().FirstOrDefault();
            // Token refresh and the controller call both use the first settings row.
            try
            {
                await AirbnbController.UpdatePrices(settings, list, from, until, setting.ChannelAccommodatieIdentifier,
                    acc.MinAantalPersonen ?? 2, acc.Slaapplaatsen ?? 2, fullUpdate, (s) =>
                    {
                        // Runs when the controller gets a new token. The token and its expiry,
                        // given in Unix seconds and converted to UTC, are stored and committed at
                        // once, so later calls can use them.
                        settings.AirbnbAccesstoken = s.access_token;
                        settings.AirbnbnTokenExpiresAtUtc = DateTimeOffset.FromUnixTimeSeconds(s.expires_at).UtcDateTime;
                        _unitOfWork.Instelling.Update(settings);
                        _unitOfWork.Commit();
                    }, _cacheClient);
                // Success is published only after the controller call returns without an
                // exception.
                _eventPublisher.Add(PriceSyncCompleted.CreateSucceeded(acc.ID, (int)ChannelType.Airbnb));
            }
            catch (Exception ex)
            {
                // The failure event carries the exception message. The rethrow then lets the
                // caller see the error as well.
                _eventPublisher.Add(PriceSyncCompleted.CreateFailed(acc.ID, (int)ChannelType.Airbnb, ex.Message));
                throw;
            }
        }
    }
}

/*
 * Pushes active Actie discounts to Airbnb as pricing rules. Handle loads the Actie rows flagged
 * SendToAirbnb, the Airbnb channel settings that have a listing identifier, and the first
 * Instelling row, which carries the Airbnb token. For each distinct listing it reads the current
 * price settings and drops the existing lead-time rules. It then adds one rule per matching Actie
 * and writes the settings back. A PromotionSyncCompleted event reports success or failure for each
 * processed listing. Both Airbnb calls share a callback that stores a refreshed token on the same
 * Instelling entity and commits it.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Airbnb;
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Events;
using Garrofen.Events.Accommodations;
using Garrofen.Messaging.Interfaces;
using Z.EntityFramework.Plus;
using ILog = ServiceStack.Logging.ILog;
using LogManager = ServiceStack.Logging.LogManager;
using IServicesUnitOfWork = Garrofen.Data.Interfaces.IServicesUnitOfWork;
using Garrofen.Airbnb.Models;
using Garrofen.Data;
using ServiceStack.Caching;
using Garrofen.Shared;

namespace Garrofen.Business.Handlers
{
    public class UpdateActionAirbnbRequestHandler : IHandleAsync<UpdateActionAirbnbRequest>
    {
        private readonly ILog _logger;
        private readonly IUnitOfWork _unitOfWork;
        private readonly IDispatcher _dispatcher;
        private readonly IPublishEvent _eventPublisher;
        private readonly ICacheClient _cacheClient;

        public UpdateActionAirbnbRequestHandler(IUnitOfWork unitOfWork,
            IPublishEvent eventPublisher,
            IDispatcher dispatcher,
            ICacheClient cacheClient)
        {
            _unitOfWork = unitOfWork;
            _dispatcher = dispatcher;
            _eventPublisher = eventPublisher;
            _cacheClient = cacheClient;
            _logger = LogManager.GetLogger(GetType());
        }

        public async Task Handle(UpdateActionAirbnbRequest message)
        {
            _logger.Info(nameof(UpdateActionAirbnbRequestHandler), message);

            var dateTimeNow = DateTime.UtcNow;

            // Only Actie rows that are flagged SendToAirbnb, not deleted, and whose
            // ActieVanaf..ActieTotEnMet window contains the current UTC time qualify. The query is
            // not materialized here, so each foreach below enumerates it again.
            var actions = _unitOfWork.Actie
                .IncludeOptimized(a => a.Kortingperiode1)
                .IncludeOptimized(a => a.ActieAccommodatie)
                .Where(a => a.SendToAirbnb &&
                            a.IsDeleted == null &&
                            a.ActieVanaf <= dateTimeNow &&
                            a.ActieTotEnMet >= dateTimeNow);
            var accommodationsChannelSettings = _unitOfWork.AccommodatieChannelSetting.FindWhere(a =>
                    a.ChannelType == (int)ChannelType.Airbnb &&
                    a.ChannelAccommodatieIdentifier != "")
                .ToList();

            var setting = _unitOfWork.Instelling.FindAll().FirstOrDefault();

            // Several channel settings can share one listing identifier; only the first one seen
            // is synced, so its AccommodatieID is the one used for matching Actie rows and for the
            // events.
            HashSet<string> done = new HashSet<string>();
            
            foreach (var acc in accommodationsChannelSettings)
            {
                if (!done.Contains(acc.ChannelAccommodatieIdentifier))
                {
                    done.Add(acc.ChannelAccommodatieIdentifier);
                    // Errors are caught per listing, so one failing listing publishes a failed
                    // event and the loop moves on to the next identifier.
                    try
                    {
                        List<Actie> aties = new List<Actie>();
                        foreach (var action in actions)
                        {
                            // Only Actie rows linked to this accommodation whose Kortingperiode1
                            // has Regelnummer 0 become rules.
                            if (action.ActieAccommodatie.Any(a => a.Accommodatie == acc.AccommodatieID) &&
                                action.Kortingperiode1.Regelnummer == 0)
                            {
                                aties.Add(action);
                            }
                        }

                        // The first call passes null settings and false to read the listing's
                        // current price settings. The callback saves any new token and expiry onto
                        // setting so the later call can use them.
                        var response = await AirbnbController.AirbnbListingPriceSettings(
                            setting, acc.ChannelAccommodatieIdentifier, null, false, (del =>
                            {
                                setting.AirbnbnTokenExpiresAtUtc = DateTimeOffset.FromUnixTimeSeconds(del.expires_at).UtcDateTime;
                                setting.AirbnbAccesstoken = del.access_token;
                                _unitOfWork.Instelling.Update(setting);
                                _unitOfWork.Commit(true);

                            }), _cacheClient);

                        var value = response;

                        // && binds tighter than ||, so a listing is skipped when any tax lacks a
                        // tot registration id without a no-id declaration, or lacks a business tax
                        // id without one. No event is published for a skipped listing.
                        if (value.pricing_setting.pass_through_taxes.Any(t =>
                                t.tot_registration_id.IsNullOrEmptyOrWhiteSpace() && !t.no_tot_registration_id_declaration
                                                                                  || t.business_tax_id
                                                                                      .IsNullOrEmptyOrWhiteSpace() &&
                                                                                  !t.no_business_tax_id_declaration))
                        {
                            continue;
                        }

                        // Iterating backwards keeps RemoveAt from shifting entries that have not
                        // been checked yet. All existing lead-time rules are cleared so only the
                        // current Actie rows remain.
                        for (int i = (value.pricing_setting.default_pricing_rules.Count - 1); i >= 0; i--)
                        {
                            if (value.pricing_setting.default_pricing_rules[i].rule_type ==
                                "BOOKED_WITHIN_AT_MOST_X_DAYS" ||
                                value.pricing_setting.default_pricing_rules[i].rule_type ==
                                "BOOKED_BEYOND_AT_LEAST_X_DAYS")
                            {
                                value.pricing_setting.default_pricing_rules.RemoveAt(i);
                            }
                        }

                        foreach (var action in aties)
                        {
                            // Example: Percentage 15.7 is cast to int 15 and negated to a -15
                            // percent change. The threshold is AantalNachtenVoorAankomst when it
                            // is set (a within-X-days rule), otherwise
                            // MinAantalNachtenVoorAankomst (a beyond-X-days rule).
                            value.pricing_setting.default_pricing_rules.Add(new DefaultPricingRule
                            {
                                rule_type = action.AantalNachtenVoorAankomst != null
                                    ? "BOOKED_WITHIN_AT_MOST_X_DAYS"
                                    : "BOOKED_BEYOND_AT_LEAST_X_DAYS",
                                price_change = (decimal)((int)action.Kortingperiode1.Percentage * -1),
                                price_change_type = "PERCENT",
                                threshold_one = action.AantalNachtenVoorAankomst ??
                                                action.MinAantalNachtenVoorAankomst.Value,
                            });
                        }

                        _logger.Info(
                            $"send listing settings for accommodation {acc.AccommodatieID} and action {acc.ID}");

                        // The second call sends the modified settings with true, using the same
                        // token-refresh callback.
                        await AirbnbController.AirbnbListingPriceSettings(
                            setting, acc.ChannelAccommodatieIdentifier, value, true, (del =>
                            {
                                setting.AirbnbnTokenExpiresAtUtc = DateTimeOffset.FromUnixTimeSeconds(del.expires_at).UtcDateTime;
                                setting.AirbnbAccesstoken = del.access_token;
                                _unitOfWork.Instelling.Update(setting);
                                _unitOfWork.Commit(true);
                            }), _cacheClient);

                        // The success event is added only after the write call returns without
                        // throwing.
                        _eventPublisher.Add(Garrofen.Events.Accommodations.PromotionSyncCompleted.CreateSucceeded(acc.AccommodatieID, (int)ChannelType.Airbnb));
                    }
                    catch (Exception ex)
                    {
                        // The exception message travels in the failed event, and the full
                        // exception is logged at Fatal level.
                        _eventPublisher.Add(Garrofen.Events.Accommodations.PromotionSyncCompleted.CreateFailed(acc.AccommodatieID, (int)ChannelType.Airbnb, ex.Message));
                        _logger.Fatal(ex.Message, ex);
                    }
                }
            }
        }
    }
}

using Garrofen.Business.Helpers;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Shared.Extensions;
using System.Collections.Generic;
using System;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Shared;
using Z.EntityFramework.Plus;
using ServiceStack.Logging;
using ServiceStack.Caching;

namespace Garrofen.Business.Handlers
{
    public partial class FetchAllCostsRequestHandler : IHandleAsync<FetchAllCostsRequest, List<ExtraKosten>>
    {
        /// <summary>
        /// Returns every extra cost from cache, adjusted for the requested tour operator, and
        /// optionally narrowed to costs changed since a given moment.
        /// </summary>
        public async Task<List<ExtraKosten>> Handle(FetchAllCostsRequest message)
        {
            _log.Info("FetchAllCostsHandler", message);

            // Als het een Platformdatabase is en de message.PlatformKey leeg is, return lege lijst
            if (_UnitOfWork.DatabaseName == "bookzoplatform" && string.IsNullOrWhiteSpace(message.PlatformKey))
                return new List<ExtraKosten>();

            //Datum laatst gewijzigde ExtraKosten uit database halen
            var fExtraKosten = _UnitOfWork.ExtraKosten.FindAll().Select(b => b.DatumtijdLaatstGewijzigd).OrderByDescending(b => b).OrderByDescending(b => b).Take(1).FutureValue();
            //Datum laatst gewijzigde Accommodaties uit database halen
            var fAccommodatieKosten = _UnitOfWork.Accommodatie.FindAll().Select(b => b.DatumtijdLaatstGewijzigd).OrderByDescending(b => b).OrderByDescending(b => b).Take(1).FutureValue();
            //Alle extra kosten ophalen (als change is, de cache vernieuwen)
            var extrakosten = await  _CacheClient.GetOrAddWithDateChangedAsync(_key, (key, cached) => _UnitOfWork.ExtraKosten.FindAll().AsNoTracking().ToListAsync(), new DateTime[]{ fExtraKosten.Value.GetValueOrDefault(), fAccommodatieKosten.Value.GetValueOrDefault() });

            if (!string.IsNullOrWhiteSpace(message.Touroperator))
            {
                var tourOperator = await _UnitOfWork.Touroperator
                    .IncludeOptimized(t => t.Costs)
                    .Where(t => t.Naam.ToLower() == message.Touroperator.ToLower() || t.ChannelManagerCode.ToLower() == message.Touroperator.ToLower())
                    .FirstOrDefaultAsync();
                
                // An unknown tour operator name leaves the cached list as it is.
                if (tourOperator != null)
                {
                    // We gaan backwards over de costs, want we willen de costs alleen updaten in de lijst (niet verwijderen)
                    for (var i = extrakosten.Count - 1; i >= 0; i--)
                    {
                        // For each cost, the last matching tour-operator entry decides the flag;
                        // entries with the default cost type leave it untouched.
                        foreach (var costsTourOperator in tourOperator.Costs)
                        {
                            // Costs marked on-request for this operator must not be added
                            // automatically, even though the cached record may say so.
                            if (costsTourOperator.CostID == extrakosten[i].ID && costsTourOperator.TourOperatorCostType == TourOperatorCostType.AlleenOpverzoek)
                            {
                                //Een boeking bevatte bijvoorbeeld: <numbooking type="extrakost" amount="2923" id="114802">Extra gebruikersbudget</numbooking>
                                //Deze kosten is Alleenopverzoek, maar was wel in de Xml verstuurd. Hier aangepast
                                extrakosten[i].AltijdToevoegen = false;
                            }
                            else if (costsTourOperator.CostID == extrakosten[i].ID && costsTourOperator.TourOperatorCostType != default(TourOperatorCostType))
                            {
                                // Any other non-default type for this operator forces the cost to
                                // be always added.
                                extrakosten[i].AltijdToevoegen = true;
                            }
                        }
                    }
                }
            }

            if (message.ChangedSince != null)
            {
                // Converted to UTC before comparing with the stored change dates; an
                // unspecified-kind date is treated as local time.
                var dateChanged = ((DateTime)message.ChangedSince).ToUniversalTime();
                
                // Only the ids are read here, so the returned items keep the tour-operator
                // adjustments made above.
                var changedCosts = await _UnitOfWork.ExtraKosten.AsNoTracking().Where(k => k.DatumtijdLaatstGewijzigd >= dateChanged).Select(k => k.ID).ToListAsync();

                // Costs absent from the cached list are not returned, even if changed.
                return extrakosten.Where(k => changedCosts.Contains(k.ID)).ToList();
            }

            return extrakosten;
        }
    }
}

/*
 * Pushes accommodation prices through AtLeisureBeheerController. Handle picks the accommodations
 * from the request, builds a list of Boekingstabel price rows for each one, adjusts every row's
 * price with the accommodation's ATL surcharge, and passes the list to the per-period or per-night
 * upload chosen by ATLPriceSyncType. Rows come from a free-period lookup sent through the
 * dispatcher, from the request itself, or from stored booking-table rows. Actions in the allowed
 * list stay in the price, and GetPriceWithoutDiscount adds any other action back. A progress
 * object on the request, if present, is set to 50 and then 100 percent.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Linq.Expressions;
using System.Threading.Tasks;
using System.Data.Entity;
using System.Xml.Serialization;
using Garrofen.Messaging.Interfaces;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Business.Handlers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using PostcodeAPI;
using Garrofen.Models;
using ServiceStack.Logging;
using Garrofen.Business.Helpers;
using Garrofen.Legionella;

namespace Garrofen.Business.Handlers
{
    #region atlSync

    public class UpdatePricesNightlyAtlRequestHandler : IHandleAsync<UpdatePricesNightlyAtlRequest>
    {
        private readonly ISettingsController _settings;
        private readonly ServiceStack.Logging.ILog _logger;
        private readonly IUnitOfWork _unitOfWork;
        private readonly Garrofen.Messaging.Interfaces.IDispatcher _dispatcher;
        
        private string _token;
        private AtLeisureClasses.Accommodation[] _accommodations;


        /// <summary>
        /// The logger is named after the runtime type, so a subclass would log under its own name.
        /// </summary>
        public UpdatePricesNightlyAtlRequestHandler(ISettingsController settings, IUnitOfWork unitOfWork, Garrofen.Messaging.Interfaces.IDispatcher dispatcher)
        {
            _unitOfWork = unitOfWork;
            _settings = settings;
            _dispatcher = dispatcher;
            _logger = LogManager.GetLogger(GetType());
        }

        private void SyncPerPeriodPrices(Accommodatie accommodatie, List<Boekingstabel> message, bool unset)
        {
            // All three ATL settings must be filled in. If any one is blank, nothing is sent and
            // no error is raised, so the accommodation is skipped without notice.
            if (string.IsNullOrWhiteSpace(accommodatie.ATLUsername)
                    || string.IsNullOrWhiteSpace(accommodatie.ATLPassword)
                    || string.IsNullOrWhiteSpace(accommodatie.ATLCode))
            {
                // You're not using this feature!
                return;
            }

            // Not awaited: the upload runs synchronously inside the async Handle, so each
            // accommodation's upload blocks the loop until Retry.Do returns.
            Retry.Do(() => { ReserveringsProgramma.Controllers.AtLeisureBeheerController.SetPricesPeriod(accommodatie, message, unset); }, TimeSpan.FromSeconds(5), 3);
        }

        private void SyncPerNightPrices(Accommodatie accommodatie, List<Boekingstabel> message, bool unset)
        {
            // Same credential guard as the per-period upload; a blank value skips this
            // accommodation without notice.
            if (string.IsNullOrWhiteSpace(accommodatie.ATLUsername)
                    || string.IsNullOrWhiteSpace(accommodatie.ATLPassword)
                    || string.IsNullOrWhiteSpace(accommodatie.ATLCode))
            {
                // You're not using this feature!
                return;
            }

            Retry.Do(() => { ReserveringsProgramma.Controllers.AtLeisureBeheerController.SetPricesNightly(accommodatie, message, unset); }, TimeSpan.FromSeconds(5), 3);
        }


        public async Task Handle(UpdatePricesNightlyAtlRequest message)
        {
            // Stuurt de nieuwe prijzen op nachtbasis door
            _logger.Info("UpdatePricesNightlyAtlRequestHandler", message);
            var now = DateTime.Now; 
            var until = now.AddYears(2);
            List<Accommodatie> accs = new List<Accommodatie>();
            // An accommodation given on the request is synced alone only when its own sync type is
            // set. Otherwise its whole reservation group is synced, and with no accommodation at
            // all every non-deleted accommodation with a non-zero sync type is synced.
            if (message.Accommodatie != null && message.Accommodatie.ATLPriceSyncType != ATLPriceSyncType.None)
            {
                accs.Add(message.Accommodatie);
            }
            else if (message.Accommodatie != null)
            {
                accs = _unitOfWork.Accommodatie.FindWhere(a => a.IsDeleted == null 
                && a.ReserveringGroepID == message.Accommodatie.ReserveringGroepID 
                && a.ATLPriceSyncType != 0).ToList();
            }
            else
            {
               accs = _unitOfWork.Accommodatie.FindWhere(a => a.IsDeleted == null
                && a.ATLPriceSyncType != 0).ToList();
            }

            if(message.ReportProgress != null)
            {
                message.ReportProgress.CurrentState = "Bijwerken prijzen ...";
                message.ReportProgress.PercentageDone = 50;
            }

            // IDs of actions marked MeenemenInBellVillaTor. These discounts are kept in the
            // uploaded price, while all other actions are added back per row.
            var allowedActions = await _unitOfWork.Actie
            .FindWhere(a => a.MeenemenInBellVillaTor == true).Select(a => a.ID).ToListAsync();


            List<Boekingstabel> data = new List<Boekingstabel>();
            foreach (var acc in accs)
            {
                
                // Example: MinAantalPersonen 4 and Slaapplaatsen 4 gives 4 adults, while 2 and 6
                // keeps the default of 2. When both are null they compare equal, and the ?? falls
                // back to 2.
                var adultPricePP = 2; // Default met 2 personen aanroepen
                if (acc.MinAantalPersonen == acc.Slaapplaatsen)
                {
                    adultPricePP = acc.MinAantalPersonen ?? 2;
                }
                if (acc.ATLPriceSyncType == ATLPriceSyncType.PerPeriodCalculated)
                {
                    if (message.BijTeWerken != null && message.BijTeWerken.Any())
                    {
                        var min = message.BijTeWerken.Min(b => b.Datum);
                        // A master accommodation is looked up as its reservation group (group 0 if
                        // it has none) with no object ID; any other accommodation is looked up by
                        // its own ID with an empty group. From is never earlier than now plus one
                        // day, so a range starting today starts tomorrow.
                        var results = await _dispatcher.DispatchWithResultAsync(new GetFreePeriodsMelrevanRequest
                        {
                            Adults = adultPricePP,
                            ForceGroup = acc.IsMaster,
                            Group = (acc.IsMaster ? new List<int>() { acc.ReserveringGroepID ?? 0 } : new List<int>()),
                            ObjectId = (acc.IsMaster ? null : (int?)acc.ID),
                            From = min < DateTime.Now.AddDays(1) ? DateTime.Now.AddDays(1) : min,
                            Until = message.BijTeWerken.Max(b => b.EindDatum),
                            forceUntil = true,
                            AllowedDiscounts = allowedActions,
                            ForceDirectBookTable = true
                        });

                        data = results.ConvertAll<Boekingstabel>(c => c);
                    }
                    else
                    {
                        var results = await _dispatcher.DispatchWithResultAsync(new GetFreePeriodsMelrevanRequest
                        {
                            Adults = adultPricePP,
                            ForceGroup = acc.IsMaster,
                            Group = (acc.IsMaster ? new List<int>() { acc.ReserveringGroepID ?? 0 } : new List<int>()),
                            ObjectId = (acc.IsMaster ? null : (int?)acc.ID),
                            From = message.From < DateTime.Now.AddDays(1) ? DateTime.Now.AddDays(1) : message.From,
                            Until = message.Until,
                            forceUntil = true,
                            AllowedDiscounts = allowedActions,
                            ForceDirectBookTable = true
                        });
                        data = results.ConvertAll<Boekingstabel>(c => c);
                    }
                }
                else if (message.BijTeWerken != null && message.BijTeWerken.Any())
                {
                    // The request's own list is used, not a copy, so the price and surcharge
                    // changes below are made on the request's entries.
                    data = message.BijTeWerken;
                }
                else
                {
                    // Only non-deleted rows dated from the current moment onward are loaded.
                    data = await _unitOfWork.Boekingstabel.FindWhere(b => b.AccommodatieID == acc.ID && b.IsDeleted == null && b.Datum >= DateTime.Now)
                    .ToListAsync();
                }

                // The accommodation's own time wins, then the global setting, then 15:00 for
                // arrival or 10:00 for departure. The value is written onto the accommodation
                // entity itself.
                acc.Aankomsttijd = acc.Aankomsttijd ?? _settings.GetSettings().Aankomsttijd ?? new DateTime(DateTime.Now.Year, 1, 1, 15, 00, 00);
                acc.Vertrektijd = acc.Vertrektijd ?? _settings.GetSettings().Vertrektijd ?? new DateTime(DateTime.Now.Year, 1, 1, 10, 00, 00);

                data.ForEach(p =>
                {
                    p.Accommodatie = acc;
                    // The base price is recalculated before any surcharge, so the surcharge is
                    // applied to the price with non-allowed actions added back.
                    p.PrijsWaarde = GetPriceWithoutDiscount(p, allowedActions); // wanneer er later direct geboekt wordt wordt actie er ook bij opgeteld.

                    // A zero surcharge leaves the recalculated price unrounded and ExtraPerson
                    // untouched.
                    if (acc.ATLToeslag == decimal.Zero)
                        return;

                    if (acc.ATLToeslagIsPercentage)
                    {
                        // Example: 250 with a 10 percent surcharge is 250 + 25 = 275.
                        // decimal.Round rounds to whole units with midpoints to even, so 272.5
                        // becomes 272.
                        p.PrijsWaarde = decimal.Round(p.PrijsWaarde + (p.PrijsWaarde / 100 * acc.ATLToeslag));
                    }
                    else
                    {
                        p.PrijsWaarde = decimal.Round(p.PrijsWaarde + acc.ATLToeslag);
                    }

                    // ExtraPerson is raised only for a percentage surcharge; a fixed surcharge
                    // changes the row price alone.
                    if (p.ExtraPerson.HasValue && acc.ATLToeslagIsPercentage)
                    {
                        p.ExtraPerson = decimal.Round(p.ExtraPerson.Value + (p.ExtraPerson.Value / 100 * acc.ATLToeslag));
                    }

                });

                
                // data still holds the rows built for this accommodation in this pass of the loop.
                switch (acc.ATLPriceSyncType)
                {
                    case ATLPriceSyncType.PerPeriod:
                        SyncPerPeriodPrices(acc, data, message.Unset);
                        break;
                    case ATLPriceSyncType.PerNight:
                        SyncPerNightPrices(acc, data, message.Unset);
                        break;
                    // PerPeriodCalculated accommodations get period prices from the free-period lookup and send
                    // them the same way as PerPeriod.
                    case ATLPriceSyncType.PerPeriodCalculated:
                        SyncPerPeriodPrices(acc, data, message.Unset);
                        break;
                    case ATLPriceSyncType.None:
                        break; 
                }

                
            }

            // Reached after every accommodation has been processed; an exception from an upload
            // leaves the progress at 50 percent.
            if (message.ReportProgress != null)
            {
                message.ReportProgress.CurrentState = "Bijwerken prijzen klaar.";
                message.ReportProgress.PercentageDone = 100;
            }
        }

        /// <summary>
        /// Berekende prijs incl marges + korting
        /// </summary>
        private static decimal GetPriceWithoutDiscount(Boekingstabel item, List<int> allowedActions)
        {
            // Example: PrijsWaarde 400 with actions {5: 40, 7: 20} and allowed IDs [7] gives 400 +
            // 40 = 440. A row with no actions keeps its price as it is.
            decimal price = item.PrijsWaarde;
            if (item.Actions != null)
            {
                foreach (var action in item.Actions)
                    if (!allowedActions.Contains(action.Key))
                        price += action.Value;
            }
            return price;
        }

    }//End atl sync

    #endregion | PriceUpdate atl sync

}//End Namespace Garrofen

/*
 * Pushes accommodation prices to external Tor booking endpoints over XML-RPC, or, when no single
 * accommodation is given, hands every syncing accommodation to the channel update helper instead.
 * Handle picks the accommodations, builds one price list per accommodation and applies the Tor
 * surcharge to it. It then routes the list to one of four sync methods according to TorType and
 * TorPriceSyncType. The Tor client, login token and per-username accommodation cache are instance
 * fields. Handle sets them before each sync call, so the sync methods must only be called after
 * Handle has created the client and logged in.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using CookComputing.XmlRpc;
using ServiceStack.Logging;
using Garrofen.ReserveringsProgramma;
using PC = Garrofen.Business.Interfaces.Models.PC;
using PN = Garrofen.Business.Interfaces.Models.PN;
using PS = Garrofen.Business.Interfaces.Models.PS;

namespace Garrofen.Business.Handlers
{
    public class UpdatePricesNightlyTorRequestHandler : IHandleAsync<UpdatePricesNightlyTorRequest>
    {
        private readonly ILog _logger;
        private readonly IUnitOfWork _unitOfWork;
        private readonly ISettingsController _settings;
        private readonly IDispatcher _dispatcher;
        private readonly IUpdateChannelsHelper _updateChannelsHelper;
        /// <summary>
        /// XML-RPC proxy; Handle replaces it with a new instance for every accommodation it
        /// processes.
        /// </summary>
        private ITorClient _client;
        /// <summary>
        /// Login token from the most recent login call; the sync methods and the retry path in
        /// SyncPerConfigPrices read it.
        /// </summary>
        private string _token;
        /// <summary>
        /// Cache of the remote accommodation list, keyed by TorUsername and filled the first time a
        /// username is seen, so later accommodations with the same login skip the getAccommodations
        /// call for as long as this handler lives.
        /// </summary>
        private Dictionary<string, Garrofen.Business.Interfaces.Models.Accommodation[]> _accommodations = new Dictionary<string, Garrofen.Business.Interfaces.Models.Accommodation[]>();

        public UpdatePricesNightlyTorRequestHandler(ISettingsController settings, IUnitOfWork unitOfWork, IDispatcher dispatcher, IUpdateChannelsHelper updateChannelsHelper)
        {
            _unitOfWork = unitOfWork;
            _settings = settings;
            _dispatcher = dispatcher;
            _updateChannelsHelper = updateChannelsHelper;
            // Initial proxy with no Url set; Handle creates a fresh proxy before it makes any
            // remote call.
            _client = (ITorClient)XmlRpcProxyGen.Create(typeof(ITorClient));
            _logger = LogManager.GetLogger(GetType());
        }

        /// <summary>
        /// True only when the row is marked as an arrival day and the configuration's flag for that
        /// weekday is the string "1"; any other flag value counts as not allowed. Example: a
        /// Saturday row with IsAankomstDag true and arriveSaturday "0" gives false.
        /// </summary>
        private bool IsAankomstdag(Boekingstabel price, Configuration config)
        {
            switch (price.Datum.DayOfWeek)
            {
                case DayOfWeek.Monday:
                    return config.arriveMonday == "1" && price.IsAankomstDag;
                case DayOfWeek.Tuesday:
                    return config.arriveTuesday == "1" && price.IsAankomstDag;
                case DayOfWeek.Wednesday:
                    return config.arriveWednesday == "1" && price.IsAankomstDag;
                case DayOfWeek.Thursday:
                    return config.arriveThursday == "1" && price.IsAankomstDag;
                case DayOfWeek.Friday:
                    return config.arriveFriday == "1" && price.IsAankomstDag;
                case DayOfWeek.Saturday:
                    return config.arriveSaturday == "1" && price.IsAankomstDag;
                case DayOfWeek.Sunday:
                    return config.arriveSunday == "1" && price.IsAankomstDag;
                default:
                    return false;
            }
        }
        /// <summary>
        /// Sends the whole list through the V3 helper, which gets the type, code, delete flag and
        /// date window. It returns without a call when TorCode is blank.
        /// </summary>
        private void SyncV3Prices(Accommodatie accommodatie, List<Boekingstabel> message, bool deletePrices, DateTime from, DateTime until)
        {
            if (string.IsNullOrWhiteSpace(accommodatie.TorCode))
                return;

            try
            {
                // The remote endpoints are reached over HTTPS; this enables TLS 1.0 to 1.2
                // process-wide before the call.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls | SecurityProtocolType.Tls11 | SecurityProtocolType.Tls12;
                // Blocks on the async helper so this method can stay synchronous. Any exception is
                // caught and discarded below, so a failure for one accommodation does not stop the
                // loop in Handle.
                AsyncHelpers.RunSync(async () =>
                    {
                        await TorClasses.TorHelperControllerV3.SetPrices(accommodatie.TorType, message, accommodatie.TorCode, deletePrices, from, until);
                    });
                
            }
            catch { }
        }
        /// <summary>
        /// Maps each row to the remote configuration that covers its date, has the same duration
        /// and allows arrival on that weekday. Matched rows are sent in batches, and rows with no
        /// matching configuration are left out.
        /// </summary>
        private void SyncPerConfigPrices(Accommodatie accommodatie, List<Boekingstabel> message)
        {
            var pricesToSend = new List<PC>();
            if (string.IsNullOrWhiteSpace(accommodatie.TorUsername) || string.IsNullOrWhiteSpace(accommodatie.TorPassword) || string.IsNullOrWhiteSpace(accommodatie.TorCode))
                return;

            // Uses the token that Handle obtained for this accommodation.
            if (!_accommodations.ContainsKey(accommodatie.TorUsername))           
                _accommodations.Add(accommodatie.TorUsername, _client.getAccommodations(_token));
            

            try
            {
                // Looks up the remote accommodationId by TorCode in the cached list and parses it
                // as an integer. The configurations are fetched once per call, not per price.
                var configurations = _client.getConfigurations(_token, int.Parse(_accommodations[accommodatie.TorUsername].Where(a => a.code == accommodatie.TorCode).FirstOrDefault().accommodationId));

                foreach (var price in message)
                {
                    // validFrom and validTill are compared as whole dates in yyyy-MM-dd form, both
                    // ends inclusive, and duration is compared as the string form of
                    // AantalNachten. The first match wins.
                    var config = configurations.Where(c =>
                        DateTime.ParseExact(c.validFrom, "yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture) <= price.Datum
                        && DateTime.ParseExact(c.validTill, "yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture) >= price.Datum
                        && c.duration == price.AantalNachten.ToString()
                        && (
                            IsAankomstdag(price, c)
                        )
                    ).FirstOrDefault();

                    if (config != null)
                        pricesToSend.Add(new PC()
                        {
                            date = price.Datum.ToString("yyyy-MM-dd"),
                            configurationId = config.configurationId,
                            accommodationId = int.Parse(_accommodations[accommodatie.TorUsername].Where(a => a.code == accommodatie.TorCode).FirstOrDefault().accommodationId),
                            rate = price.PrijsWaarde.ToString("#.00"),
                            status = 1,
                            duration = price.AantalNachten
                        });
                }

                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls | SecurityProtocolType.Tls11 | SecurityProtocolType.Tls12;
                
                // Points the proxy at the endpoint for TorType 1 to 3; for other values the Url
                // set earlier in Handle stays.
                if (accommodatie.TorType == 1)
                    ((IXmlRpcProxy)_client).Url = "https://zoekenboek.vvvameland.nl/xmlrpc/";
                else if (accommodatie.TorType == 2)
                    ((IXmlRpcProxy)_client).Url = "https://zoekenboek.vvvschiermonnikoog.nl/xmlrpc/";
                else if (accommodatie.TorType == 3)
                    ((IXmlRpcProxy)_client).Url = "https://zoekenboek.vvvterschelling.nl/xmlrpc/";

                try
                {
                    if (pricesToSend.Count > 0)
                    {
                        // Sends at most 200 prices per call. Example: 450 prices go out as rows
                        // 0-199, 200-399 and 400-449, which is three calls.
                        for (int i = 0; i < pricesToSend.Count; i += 200)
                        {
                            _client.setPrices(_token, pricesToSend.Skip(i).Take(200).ToList().ToArray());
                        }
                    }
                }
                catch (Exception)
                {
                    // On any send failure it logs in again and resends every batch from the first.
                    // An exception on this second pass is then discarded by the outer catch.
                    _token = _client.login(accommodatie.TorUsername, accommodatie.TorPassword);

                    for (int i = 0; i < pricesToSend.Count; i += 200)
                    {
                        _client.setPrices(_token, pricesToSend.Skip(i).Take(200).ToList().ToArray());
                    }
                }
            }
            catch
            { }
        }
        /// <summary>
        /// Sends one price per date for rows with AantalNachten of 1 or less, with minimum stay and
        /// arrival flag. Multi-night rows are skipped. All rows go in one setPrices call with no
        /// batching.
        /// </summary>
        private void SyncPerNightPrices(Accommodatie accommodatie, List<Boekingstabel> message)
        {
            var pricesToSend = new List<PN>();
            if (string.IsNullOrWhiteSpace(accommodatie.TorUsername) || string.IsNullOrWhiteSpace(accommodatie.TorPassword) || string.IsNullOrWhiteSpace(accommodatie.TorCode))
                return;

            // Fills the cache with the token from Handle, as in SyncPerConfigPrices.
            if (!_accommodations.ContainsKey(accommodatie.TorUsername))
                _accommodations.Add(accommodatie.TorUsername, _client.getAccommodations(_token));


            foreach (var item in message)
            {
                if (item.AantalNachten <= 1)
                {
                    // allowArrival is 1 or 0 from IsAankomstDag alone; unlike IsAankomstdag, no
                    // weekday configuration is consulted here.
                    pricesToSend.Add(new PN()
                    {
                        date = item.Datum.ToString("yyyy-MM-dd"),
                        accommodationId = int.Parse(_accommodations[accommodatie.TorUsername].Where(a => a.code == accommodatie.TorCode).FirstOrDefault().accommodationId),
                        rate = item.PrijsWaarde.ToString("#.00"),
                        minStay = item.MinimumAantalNachten,
                        allowArrival = item.IsAankomstDag ? 1 : 0
                    });
                }
            }

            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls | SecurityProtocolType.Tls11 | SecurityProtocolType.Tls12;

            if (accommodatie.TorType == 1)
                ((IXmlRpcProxy)_client).Url = "https://zoekenboek.vvvameland.nl/xmlrpc/";
            else if (accommodatie.TorType == 2)
                ((IXmlRpcProxy)_client).Url = "https://zoekenboek.vvvschiermonnikoog.nl/xmlrpc/";
            else if (accommodatie.TorType == 3)
                ((IXmlRpcProxy)_client).Url = "https://zoekenboek.vvvterschelling.nl/xmlrpc/";

            // Nothing in this method catches exceptions, so a failure here propagates out of
            // Handle and stops the remaining accommodations.
            if (pricesToSend.Count > 0)
                _client.setPrices(_token, pricesToSend.ToArray());
        }
        /// <summary>
        /// Works like SyncPerNightPrices but sends a spot rate plus a per-person rate for each
        /// single-night row.
        /// </summary>
        private void SyncPerSpotPrices(Accommodatie accommodatie, List<Boekingstabel> message)
        {
            var pricesToSend = new List<PS>();
            if (string.IsNullOrWhiteSpace(accommodatie.TorUsername) || string.IsNullOrWhiteSpace(accommodatie.TorPassword) || string.IsNullOrWhiteSpace(accommodatie.TorCode))
                return;

            if (!_accommodations.ContainsKey(accommodatie.TorUsername))
                _accommodations.Add(accommodatie.TorUsername, _client.getAccommodations(_token));


            foreach (var item in message)
            {
                if (item.AantalNachten <= 1)
                {
                    pricesToSend.Add(new PS()
                    {
                        date = item.Datum.ToString("yyyy-MM-dd"),
                        accommodationId = int.Parse(_accommodations[accommodatie.TorUsername].Where(a => a.code == accommodatie.TorCode).FirstOrDefault().accommodationId),
                        rateSpot = item.PrijsWaarde.ToString("#.00"),
                        ratePerson = item.ExtraPerson.GetValueOrDefault().ToString("#.00"),
                        minStay = item.MinimumAantalNachten,
                        allowArrival = item.IsAankomstDag ? 1 : 0
                    });
                }
            }

            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls | SecurityProtocolType.Tls11 | SecurityProtocolType.Tls12;

            if (accommodatie.TorType == 1)
                ((IXmlRpcProxy)_client).Url = "https://zoekenboek.vvvameland.nl/xmlrpc/";
            else if (accommodatie.TorType == 2)
                ((IXmlRpcProxy)_client).Url = "https://zoekenboek.vvvschiermonnikoog.nl/xmlrpc/";
            else if (accommodatie.TorType == 3)
                ((IXmlRpcProxy)_client).Url = "https://zoekenboek.vvvterschelling.nl/xmlrpc/";

            if (pricesToSend.Count > 0)
                _client.setPrices(_token, pricesToSend.ToArray());
        }

        /// <summary>
        /// Caps the window, chooses the accommodations, builds their price lists and dispatches
        /// each to a sync method, reporting progress at 50 and 100 percent when a reporter is
        /// attached.
        /// </summary>
        public async Task Handle(UpdatePricesNightlyTorRequest message)
        {
            _logger.Info("UpdatePricesNightlyTorRequest", message);

            // Upper limit of two years minus one day from now; both message.Until and the computed
            // rows are clipped to it.
            var totEnMet = DateTime.Now.AddYears(2).AddDays(-1);
            var settings = _settings.GetSettings();

            if (message.Until > totEnMet)
                message.Until = totEnMet;

            IList<Accommodatie> accommodaties;
            // With no accommodation given, every non-deleted accommodation with a sync type other
            // than None is updated through the channel helper from now until the capped Until, and
            // the Tor path below is skipped.
            if (message.Accommodatie == null)
            {
                accommodaties = await _unitOfWork.Accommodatie.FindWhere(a => a.IsDeleted == null && a.TorPriceSyncType != TorPriceSyncType.None).ToListAsync();

                foreach (var accommodatie in accommodaties)
                {
                    await _updateChannelsHelper.UpdatePrices(DateTime.Now, message.Until,
                        new[] { accommodatie.ID },
                        new[] { Channel.Travelbase });
                }
                return;
            }

            // A single accommodation that does not sync itself is replaced by all syncing
            // accommodations that share its TorCode.
            if (message.Accommodatie.TorPriceSyncType != TorPriceSyncType.None)
                accommodaties = new List<Accommodatie>() { message.Accommodatie };
            else
            {
                accommodaties = _unitOfWork.Accommodatie.FindWhere(a => a.IsDeleted == null && a.TorCode == message.Accommodatie.TorCode && a.TorPriceSyncType != TorPriceSyncType.None).ToList();
            }

            if (message.ReportProgress != null)
            {
                message.ReportProgress.CurrentState = "Bijwerken prijzen ...";
                message.ReportProgress.PercentageDone = 50;
            }

            List<Boekingstabel> pricesToCompute = new List<Boekingstabel>();
            foreach (var acc in accommodaties)
            {
                var deleteprices = false;
                // Fresh proxy per accommodation so the Url and any state from the previous one do
                // not carry over.
                _client = (ITorClient)XmlRpcProxyGen.Create(typeof(ITorClient));

                if (acc.TorType == 1)
                    ((IXmlRpcProxy)_client).Url = "https://zoekenboek.vvvameland.nl/xmlrpc/";
                else if (acc.TorType == 2)
                    ((IXmlRpcProxy)_client).Url = "https://zoekenboek.vvvschiermonnikoog.nl/xmlrpc/";
                else if (acc.TorType == 3)
                    ((IXmlRpcProxy)_client).Url = "https://zoekenboek.vvvterschelling.nl/xmlrpc/";

                // TorType 1 to 3 need credentials and a login; an accommodation missing any of
                // them is skipped entirely. Higher types go on without logging in.
                if (acc.TorType <= 3)
                {
                    if (string.IsNullOrWhiteSpace(acc.TorUsername) || string.IsNullOrWhiteSpace(acc.TorPassword) || string.IsNullOrWhiteSpace(acc.TorCode))
                        continue;

                    _token = _client.login(acc.TorUsername, acc.TorPassword);
                }

                // IDs of actions flagged for inclusion; discounts from any other action are added
                // back into the price in GetPriceWithoutDiscount.
                var allowedActions = await _unitOfWork.Actie.FindWhere(a => a.MeenemenInBellVillaTor == true).Select(a => a.ID).ToListAsync();
                
                // Prices are calculated by dispatching the free-periods request for
                // PerConfigCalculated accommodations and for any syncing accommodation with
                // TorType above 3. Other accommodations use stored rows or the rows passed in.
                if (acc.TorPriceSyncType == TorPriceSyncType.PerConfigCalculated || (acc.TorPriceSyncType != TorPriceSyncType.None && acc.TorType > 3))
                {
                    // Adults defaults to 2, and MinAantalPersonen is used only when it equals
                    // Slaapplaatsen. The request then clamps it between the minimum and the
                    // capacity. Example: Slaapplaatsen 6 and MinAantalPersonen 4 give Max(Min(2,
                    // 6), 4) = 4.
                    int adults = 2;
                    if (acc.MinAantalPersonen == acc.Slaapplaatsen)
                    {
                        adults = acc.MinAantalPersonen ?? 2;
                    }

                    // Without explicit rows, the full window from today (or From, if later) up to
                    // Until is calculated, and the V3 sync is told to delete existing prices.
                    if (message.BijTeWerken == null || !message.BijTeWerken.Any())
                    {
                        pricesToCompute = (await _dispatcher.DispatchWithResultAsync<List<BoekingsTabelWithCost>>(new GetFreePeriodsMelrevanRequest()
                        {
                            Adults = Math.Max(Math.Min(adults, acc.Slaapplaatsen.Value), acc.MinAantalPersonen ?? 2),
                            ForceGroup = acc.IsMaster,
                            Group = acc.IsMaster ? new List<int> { (acc.ReserveringGroepID ?? 0) } : new List<int> { },
                            ObjectId = acc.IsMaster ? null : (int?)acc.ID,
                            From = message.From.Date < DateTime.Now.Date ? DateTime.Now.Date : message.From,
                            Until = message.Until,
                            forceUntil = true,
                            AllowedDiscounts = allowedActions,
                            ForceDirectBookTable = true,
                        })).ConvertAll(c => (Boekingstabel)c);
                        deleteprices = true;
                    }
                    else
                    {
                        // With explicit rows, only the span from their earliest Datum to their
                        // latest EindDatum is recalculated.
                        var from = message.BijTeWerken.Min(b => b.Datum);
                        pricesToCompute = (await _dispatcher.DispatchWithResultAsync<List<BoekingsTabelWithCost>>(new GetFreePeriodsMelrevanRequest()
                        {
                            Adults = Math.Max(Math.Min(adults, acc.Slaapplaatsen.Value), acc.MinAantalPersonen ?? 2),
                            ForceGroup = acc.IsMaster,
                            Group = acc.IsMaster ? new List<int> { (acc.ReserveringGroepID ?? 0) } : new List<int> { },
                            ObjectId = acc.IsMaster ? null : (int?)acc.ID,
                            From = from,
                            Until = message.BijTeWerken.Max(b => b.EindDatum),
                            forceUntil = true,
                            AllowedDiscounts = allowedActions,
                            ForceDirectBookTable = true,
                        })).ConvertAll(c => (Boekingstabel)c);
                        // Deletion is still requested when the message window, not the row span,
                        // covers more than 356 days.
                        if ((message.Until - message.From).Days > 356)
                            deleteprices = true;
                        else
                            deleteprices = false;
                    }
                }
                else if (message.BijTeWerken == null || !message.BijTeWerken.Any())
                {
                    // Stored rows for this accommodation that are not deleted and dated from now
                    // on.
                    pricesToCompute = await _unitOfWork.Boekingstabel.FindWhere(b => b.AccommodatieID == acc.ID && b.IsDeleted == null && b.Datum >= DateTime.Now).ToListAsync();
                }
                else
                    pricesToCompute = message.BijTeWerken;
                
                pricesToCompute.RemoveAll(d => d.Datum > totEnMet);
                pricesToCompute.ForEach(p =>
                    {
                        // Every price first has its non-allowed discounts added back; the
                        // surcharge is applied only when TorToeslag is nonzero.
                        p.PrijsWaarde = GetPriceWithoutDiscount(p, allowedActions);

                        if (acc.TorToeslag == 0)
                            return;
                            
                        if (acc.TorToeslagIsPercentage)
                        {
                            // Percentage surcharge rounded half away from zero. Example: 100 with
                            // TorToeslag 10 gives 100 + 1 * 10 = 110.
                            p.PrijsWaarde = Math.Round(p.PrijsWaarde + ((p.PrijsWaarde / 100) * acc.TorToeslag), MidpointRounding.AwayFromZero);
                        }
                        else
                        {
                            // Fixed surcharge, rounded with the default to-even rule. Example:
                            // 99.5 + 0 is not reached because zero returns early, but 99.25 + 0.25
                            // gives 99.5, which rounds to 100.
                            p.PrijsWaarde = Math.Round(p.PrijsWaarde + acc.TorToeslag);
                        }

                        // The extra-person price gets only the percentage surcharge; a fixed
                        // surcharge leaves it unchanged.
                        if (p.ExtraPerson.HasValue && acc.TorToeslagIsPercentage)
                        {
                            p.ExtraPerson = Math.Round(p.ExtraPerson.Value + ((p.ExtraPerson.Value / 100) * acc.TorToeslag), MidpointRounding.AwayFromZero);
                        }
                    });

                // TorType above 3 always goes through the V3 helper, whatever the sync type, and
                // skips the switch.
                if (acc.TorType > 3)
                {
                    SyncV3Prices(acc, pricesToCompute, deleteprices, message.From, message.Until);
                    continue;
                }

                // PerConfig and PerConfigCalculated share one sender; the two differ only in how
                // the price list was built above.
                switch (acc.TorPriceSyncType)
                {
                    case TorPriceSyncType.None:
                        continue;
                    case TorPriceSyncType.PerConfig:
                        SyncPerConfigPrices(acc, pricesToCompute);
                        break;
                    case TorPriceSyncType.PerNight:
                        SyncPerNightPrices(acc, pricesToCompute);
                        break;
                    case TorPriceSyncType.PerSpot:
                        SyncPerSpotPrices(acc, pricesToCompute);
                        break;
                    case TorPriceSyncType.PerConfigCalculated:
                        SyncPerConfigPrices(acc, pricesToCompute);
                        break;
                }
            }

            if (message.ReportProgress != null)
            {
                message.ReportProgress.CurrentState = "Bijwerken prijzen klaar.";
                message.ReportProgress.PercentageDone = 100;
            }
        }
        /// <summary>
        /// Adds back the value of every action on the row whose key is not in the allowed list.
        /// Example: price 90 with actions {5: 10, 7: 20} and allowed [7] gives 90 + 10 = 100. A row
        /// with no actions keeps its price.
        /// </summary>
        private static decimal GetPriceWithoutDiscount(Boekingstabel item, List<int> allowedActions)
        {
            decimal price = item.PrijsWaarde;
            if (item.Actions != null)
            {
                foreach (var action in item.Actions)
                {
                    if (!allowedActions.Contains(action.Key))
                    {
                        price += action.Value;
                    }
                }
            }
            return price;
        }
    }
}

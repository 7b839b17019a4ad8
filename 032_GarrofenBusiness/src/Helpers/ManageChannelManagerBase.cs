/*
 * Sends availability and prices for accommodations that carry a CubilisId and are not deleted to a
 * channel manager through IChannelHelper. SendAllotment groups those accommodations by CubilisId
 * and sends the availability of each group's first member. SendPricesAsync either loads one-night,
 * non-arrangement booking rows for each syncing accommodation or filters a supplied list. It then
 * adds the matching rate plans from GetAvailableRateplans. All reads use AsNoTracking, so no
 * loaded entity is tracked by the unit of work.
 */
using Garrofen.Business.Helpers.MoreLinq;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.ReserveringsProgramma.Controllers;
using Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference;
using LinqKit;
using ServiceStack.Logging;
using System.Data.Entity;

namespace Garrofen.Business.Helpers
{
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using System.Threading.Tasks;

    public abstract class ManageChannelManagerBase : IManageChannelManager
    {
        private readonly ILog _logger;
        private readonly IUnitOfWork _unitOfWork;
        private readonly IChannelHelper _channelHelper;
        private readonly ISettingsController _settings;

        public ManageChannelManagerBase(IUnitOfWork unitOfWork, IChannelHelper channelHelper, ISettingsController settings)
        {
            _unitOfWork = unitOfWork;
            _channelHelper = channelHelper;
            _settings = settings;
            _logger = LogManager.GetLogger(this.GetType());
        }
        public async Task SendAllotment(DateTime from, DateTime until, bool isNightly)
        {
            // Accommodations sharing a CubilisId fall into one group, so three with the same id
            // give a single send. That send uses whichever member comes first in the group.
            var dict = await _unitOfWork.Accommodatie.AsNoTracking()
                .Where(a => !string.IsNullOrEmpty(a.CubilisId) && a.IsDeleted == null)
                .GroupBy(a => a.CubilisId).ToDictionaryAsync(g => g.Key, g => g.ToList());
            foreach (var kvpa in dict)
            {
                // Availability is computed only for the group's first accommodation.
                var beschikbaarheids = ReserveringLijstController.GetBeschikbaarheid(kvpa.Value.First(), from, until, _unitOfWork);
                _channelHelper.SendAllotment(kvpa.Value.First(), beschikbaarheids, from, until, isNightly);
            }
        }

        /// <summary>
        /// Send all prices between <paramref name="from"/> and <paramref name="until"/> to the channel manager.
        /// </summary>
        public async Task SendPricesAsync(List<Boekingstabel> bijTeWerken, Accommodatie accommodatie, DateTime from, DateTime until)
        {
            // adjust the from and to time to make the gathering less expensive
            if (from == default(DateTime) || from < DateTime.Now.Date)
            {
                // no need to check prices in the past, unless executed with custom parameters
                from = DateTime.Now.Date;
            }

            // A default until becomes the latest Tot of any price period.
            if (until == default(DateTime))
            {
                until = await _unitOfWork.PrijsPeriode.AsNoTracking()
                    .MaxAsync(p => p.Tot);
            }

            var accommodatiesFromDb = await _unitOfWork.Accommodatie.AsNoTracking().Where(a => !string.IsNullOrEmpty(a.CubilisId) && a.IsDeleted == null && a.SyncWithChannelManager == true && !string.IsNullOrEmpty(a.ChannelManagerRateCode)).ToListAsync(); // een garrofen kan slechts 1 account hebben bij cubilis
            // DistinctBy keeps the first accommodation for each CubilisId, so each channel account
            // is priced once.
            var accommodaties = accommodatiesFromDb.Where(a => a.SyncWithChannelManager).DistinctBy(a => a.CubilisId).ToList();

            // With no list supplied, the accommodatie argument is ignored and rows are loaded for
            // every selected accommodation.
            if (bijTeWerken == null)
            {
                foreach (var accommodatie1 in accommodaties)
                {
                    // Only single-night rows with no arrangement and not deleted are sent, from
                    // from up to until, both ends included.
                    var bijTeWerkenInLoop = await _unitOfWork.Boekingstabel.AsNoTracking().Where(b => b.AccommodatieID == accommodatie1.ID && b.ArrangementID == null && b.AantalNachten == 1 && b.Datum >= @from && b.Datum <= until && b.IsDeleted == null).ToListAsync();
                    if (bijTeWerkenInLoop.Any())
                    {
                        // The rate-plan window ends at the latest EindDatum, capped at until, and
                        // starts at the earliest Datum. If rows run to day 40 and until is day 30,
                        // day 30 is used.
                        await _channelHelper.SendPricesAsync(bijTeWerkenInLoop, accommodatie1, GetAvailableRateplans(bijTeWerkenInLoop.Select(b => b.PrijsID).ToArray(), bijTeWerkenInLoop.Max(b => b.EindDatum) > until ? until : bijTeWerkenInLoop.Max(b => b.EindDatum), bijTeWerkenInLoop.Min(b => b.Datum)), false);
                    }
                }
            }
            else
            {

                // Here accommodatie must be non-null. Its CubilisId and rate code are not checked,
                // only the sync flag.
                if (!accommodatie.SyncWithChannelManager)
                {
                    return;
                }

                // Rows dated before from, which is never earlier than today here, are dropped; if
                // none remain nothing is sent. In this branch the window end is not capped at
                // until.
                bijTeWerken = bijTeWerken.Where(b => b.Datum >= from).ToList();
                if (!bijTeWerken.Any())
                {
                    return;
                }

                await _channelHelper.SendPricesAsync(bijTeWerken, accommodatie, GetAvailableRateplans(bijTeWerken.Select(b => b.PrijsID).ToArray(), bijTeWerken.Max(b => b.EindDatum), bijTeWerken.Min(b => b.Datum)), false);
            }
        }

        /// <summary>
        /// Returns rate plans linked through RateplanPrice to any of the given price ids, whose
        /// period overlaps the window and that have a channel code and are not deleted. Overlap
        /// uses strict comparisons, so a plan ending on day 10 is excluded for a window starting on
        /// day 10. Distinct removes the repeats a plan gets when several of its prices match.
        /// RateplanClosed is loaded with each plan.
        /// </summary>
        private List<Rateplan> GetAvailableRateplans(
           int[] price, DateTime totEnMet, DateTime vanaf)
        {
            var rateplansQuery = _unitOfWork.Rateplan
                .IncludeOptimized(r => r.RateplanClosed);
            var pricesQuery = _unitOfWork.RateplanPrice
               .FindAll();

            var joined = (from r in rateplansQuery
                          join p in pricesQuery
                          on r.ID equals p.RatePlanID
                          where price.Contains(p.PriceID) &&
                          r.Vanaf < totEnMet && vanaf < r.TotenMet &&
                          r.ChannelManagerCode != string.Empty &&
                          r.ChannelManagerCode != null &&
                          r.IsDeleted == null
                          select r).Distinct().ToList();
            return joined;
        }
    }
}

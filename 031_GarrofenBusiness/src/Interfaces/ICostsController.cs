/*
 * Declares a disposable contract for extra cost records (ExtraKosten): reads by id, lists filtered
 * by change date, offline flag, platform key or touroperator, and lookup by code or description.
 * It also has outstanding-cost queries over a date range.
 */
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Data.Models;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Garrofen.Business.Interfaces
{
    public interface ICostsController: IDisposable
    {
        ExtraKosten GetById(int id);
        List<ExtraKosten> FetchAll(DateTime? changedSince, bool? alsoOffline, string platformKey);
        /// <summary>
        /// The parameterless overload sits beside the filtered one, so overload resolution decides
        /// which runs.
        /// </summary>
        List<ExtraKosten> FetchAll();
        Task<List<ExtraKosten>> FetchAllForTouroperator(string touroperator);
        Task<List<ExtraKosten>> FetchAllAsync(DateTime? changedSince, bool? alsoOffline, string platformKey);
        ExtraKosten GetByCodeOrDescription(string description, int? accommodationId);
        /// <summary>
        /// Adds a useChannelcode flag to the two-argument lookup above.
        /// </summary>
        ExtraKosten GetByCodeOrDescription(string description, int? accommodationId, bool useChannelcode);
        /// <summary>
        /// All options after the date range have defaults: forReport false, onlyWithStock true,
        /// costGroup empty, and both arrival and departure days included.
        /// </summary>
        List<CostOutstanding> GetOutstandingCosts(DateTime from, DateTime until, bool forReport = false, int? excludeReservationID = null, bool onlyWithStock = true, string costGroup = "", bool inclArrival = true, bool inclDeparture = true);
        Task<List<CostOutstanding>> GetOutstandingCostsAsync(DateTime from, DateTime until, bool forReport = false, int? excludeReservationID = null, bool onlyWithStock = true, string costGroup = "", bool inclArrival = true, bool inclDeparture = true);
        /// <summary>
        /// Takes a list of groups instead of the single costGroup string and returns
        /// CostOutstandingReport items; it has no forReport, stock or exclusion options.
        /// </summary>
        List<CostOutstandingReport> GetOutstandingCostsV2(DateTime from, DateTime until, List<string> groups, bool inclArrival = true, bool inclDeparture = true);
    }
}

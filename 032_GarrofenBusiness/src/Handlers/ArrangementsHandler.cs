/*
 * Returns bookable arrangements. A request with an Id is answered straight from the database, and
 * any other request goes through a per-platform cache that is topped up incrementally. For that
 * incremental refresh, the cached list is cut back to its stamp, arrangements changed since then
 * are re-read, their countries, accommodations and images are attached, and the new rows are
 * merged over the old ones. Arrival and booking windows of non-overnight arrangements are derived
 * from their booking-table dates.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using LinqKit;
using ServiceStack.Caching;
using ServiceStack.Logging;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Linq.Expressions;
using System.Threading.Tasks;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers
{
	public class ArrangementsHandler : IHandleAsync<ArrangementsRequest, List<Arrangement>>
	{
		private readonly ILog _log;
		private readonly IUnitOfWork _UnitOfWork;
		private readonly ICacheClient _cacheClient;

		public ArrangementsHandler(IUnitOfWork unitOfWork, ICacheClient cacheClient)
		{
			this._UnitOfWork = unitOfWork;
            this._cacheClient = cacheClient;
			this._log = LogManager.GetLogger(GetType());
		}

		/// <summary>
		/// Cached results can be narrowed afterwards by ChangedSince, which is converted to UTC and
		/// compared inclusively.
		/// </summary>
		public async Task<List<Arrangement>> Handle(ArrangementsRequest message)
		{
			_log.Info(nameof(ArrangementsHandler), message);

			// A request with an Id bypasses the cache and returns only non-deleted rows with that
			// ID, with related rows included, or an empty list.
			if (message.Id != null)
			{
				var arrangementenZonderHashAsync = await this._UnitOfWork
					.Arrangement
					.IncludeOptimizedByPath("ArrangementAccommodaties.Accommodatie1")
					.IncludeOptimizedByPath("ArrangementExtraKosten.ExtraKosten1")
					.IncludeOptimizedByPath("ArrangementLand.Taal1")
					.Where(a => a.IsDeleted == null && a.ID == message.Id.Value)
					.ToListAsync();

				return arrangementenZonderHashAsync;
			}

			// On this database a platform key is required, so a request without one yields an
			// empty list.
			if (this._UnitOfWork.DatabaseName == "bookzoplatform" && string.IsNullOrWhiteSpace(message.PlatformKey))
				return new List<Arrangement>();

			// The unit-of-work Hash and the platform key are part of the key, so each database and
			// platform has its own cache entry.
			var arrangementenZonderHashCacheKey = $"{nameof(ArrangementsHandler)}20230614_{this._UnitOfWork.Hash}_{message.PlatformKey}";

            // This is the newest modification time of all arrangements, or DateTime.MinValue when
            // there are none. It is passed to the cache helper and also used in the deletion test
            // below.
            var lastChanged = (await this._UnitOfWork.Arrangement.FindAll().Select(b => b.DatumtijdLaatstGewijzigd).OrderByDescending(b => b).FirstOrDefaultAsync()).GetValueOrDefault();

            var now = DateTime.Now.Date;

			List<Arrangement> arrangementenZonderHash = await this._cacheClient.GetOrAddWithDateChangedAsync<Arrangement>(arrangementenZonderHashCacheKey, async (s, c) =>
            {
                DateTime changed = DateTime.MinValue;
                List<Arrangement> originalArrangements = new List<Arrangement>();

                // When a cached stamp and list exist, the part of the stamp before the first '.'
                // is read as ticks. For example, "500.x" gives a DateTime of 500 ticks. Cached
                // entries changed after that moment are dropped, and an unparsable stamp falls
                // back to a full reload.
                if (s != null && c != null)
                {
                    try
                    {
                        changed = new DateTime(long.Parse(s.Split('.')[0]));
                        c.RemoveAll(a => a.DatumtijdLaatstGewijzigd > changed);
                        originalArrangements = c;
                    }
                    catch
                    {
                        changed = DateTime.MinValue;
                        originalArrangements = new List<Arrangement>();
                    }
                }

                // Selects IDs changed since the stamp or deleted after lastChanged. These IDs
                // limit the booking-table aggregation.
                var changedIds = from a in this._UnitOfWork.Arrangement.AsNoTracking().OrderBy(a => a.ID) where a.DatumtijdLaatstGewijzigd > changed || a.IsDeleted > lastChanged select a.ID;

                // Groups booking rows per arrangement into their earliest and latest Datum. For
                // example, dates on days 3, 10 and 5 give Vanaf day 3 and TotEnMet day 10.
                var validArrangements = await (from a in this._UnitOfWork.Boekingstabel.AsNoTracking() where a.ArrangementID != null && changedIds.Contains(a.ArrangementID.Value) group a by a.ArrangementID into g select new { Key = g.Key, Vanaf = g.Select(d => d.Datum).Min(), TotEnMet = g.Select(d => d.Datum).Max() }).ToListAsync();
                var validArrangementsIds = validArrangements.Select(a => a.Key).Distinct();

                // Keeps changed arrangements that are bookable today or have booking-table rows.
                var query = from a in this._UnitOfWork.Arrangement.AsNoTracking().OrderBy(a => a.ID) where (a.DatumtijdLaatstGewijzigd > changed && ((a.BoekVanaf <= now && a.BoekTotEnMet >= now) || validArrangementsIds.Contains(a.ID))) select a;

				if (!string.IsNullOrWhiteSpace(message.PlatformKey))
                {
					// Restricts the result to parks whose API key equals the platform key.
					var parkconfigs = this._UnitOfWork.Park.FindWhere(p => p.GarrofenPlatformLoginAPIKey == message.PlatformKey).Select(p => p.ID);
                    query = query.Where(q => q.ParkID != null && parkconfigs.Contains(q.ParkID.Value));
                }

                var result = await query.ToListAsync();
				var ids = result.Select(a => a.ID).ToList();

				await LoadLanden(result, ids);
				await LoadAccommodaties(result, ids);

				// This query stays deferred, so it runs when the loop below enumerates it.
				var afbeeldingen = this._UnitOfWork.ArrangementAfbeelding.FindWhere(b => ids.Contains(b.Arrangement)).Select(b => new { Accommodatie = b.Arrangement, b.Naam, b.Beschrijving, b.ID });

				foreach (var acc in result)
				{
					// Overnight arrangements keep their stored windows. Other arrangements with
					// booking rows get an arrival window from those rows and can be booked from
					// yesterday until the last arrival date.
					if (acc.PriceType != PriceType.OverNacht)
					{
						var v = validArrangements.FirstOrDefault(x => x.Key == acc.ID);
						if (v != null)
						{
							acc.AankomstVanaf = v.Vanaf;
							acc.AankomstTotEnMet = v.TotEnMet;
							acc.BoekVanaf = DateTime.Now.Date.AddDays(-1);
							acc.BoekTotEnMet = acc.AankomstTotEnMet;
						}
					}

					// Images are copied into new objects carrying only Arrangement, Naam,
					// Beschrijving and ID.
					acc.ArrangementAfbeelding = new List<ArrangementAfbeelding>();

					foreach (var arr in afbeeldingen)
					{
						if (arr.Accommodatie == acc.ID)
							acc.ArrangementAfbeelding.Add(new ArrangementAfbeelding { Arrangement = arr.Accommodatie, Naam = arr.Naam, Beschrijving = arr.Beschrijving, ID = arr.ID });
					}
				}

                // verwijder oude gecachte arrangementen
                originalArrangements.RemoveAll(f => result.Select(a => a.ID).Contains(f.ID));

                // voeg nieuwe arrangementen toe
                originalArrangements.AddRange(result.ToList());

                // verwijder verwijderde arrangementen
                originalArrangements.RemoveAll(f => f.IsDeleted != null);

                // The merged list is returned to the cache helper, which stores it and hands it
                // back.
                return originalArrangements;
            }, lastChanged);

            if (message.ChangedSince.HasValue)
            {
                var dateChanged = message.ChangedSince.Value.ToUniversalTime();
                arrangementenZonderHash = arrangementenZonderHash.Where(a => a.DatumtijdLaatstGewijzigd >= dateChanged).ToList();
            }

            return arrangementenZonderHash.ToList();
		}

		/// <summary>
		/// Fetches all country rows for the given IDs in one query, then gives each arrangement a
		/// fresh list holding only its own rows.
		/// </summary>
		private async Task LoadLanden(List<Arrangement> result, List<int> ids)
		{
            var arrangementLanden = await (_UnitOfWork.ArrangementLand.AsNoTracking().Where(b => ids.Contains(b.Arrangement))).ToListAsync();

            foreach (var acc in result)
            {
                acc.ArrangementLand = new List<ArrangementLand>();

                var arrLand = (from i in arrangementLanden where i.Arrangement == acc.ID select i).ToList();

                foreach (var arr in arrLand)
                {
                    acc.ArrangementLand.Add(arr);
                }
            }
        }

        /// <summary>
        /// Works like LoadLanden, but for accommodation links.
        /// </summary>
        private async Task LoadAccommodaties(List<Arrangement> result, List<int> ids)
        {
            var arrangementAccommoadties = await (_UnitOfWork.ArrangementAccommodaties.AsNoTracking().Where(b => ids.Contains(b.Arrangement))).ToListAsync();

            foreach (var acc in result)
            {
                acc.ArrangementAccommodaties = new List<ArrangementAccommodaties>();

                var arrAcc = (from i in arrangementAccommoadties
                              where i.Arrangement == acc.ID
                              select i).ToList();

                foreach (var arr in arrAcc)
                {
                    acc.ArrangementAccommodaties.Add(arr);
                }
            }
        }
	}
}

/*
 * Returns the actions that are valid on a reference date, optionally narrowed to one platform's
 * parks and to a planned stay. The async and sync Handle methods follow the same path. First, a
 * platform request without a key is turned away. Next, undeleted, non-optional actions active on
 * that date are loaded from the database through the cache. Finally, those actions are filtered in
 * memory by type, arrival date, lead time, weekday, change time and stay length. The cache key
 * combines the unit-of-work hash, platform key and date, and the newest action change timestamp is
 * passed along to the cache lookup.
 */
using System.Data.Entity;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Caching;
using ServiceStack.Logging;
using Garrofen.ReserveringsProgramma.Controllers;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers
{
	/// <summary>
	/// Serves GetCurrentActions both asynchronously and synchronously; the two Handle methods
	/// repeat the same query and filters, so a change to one must be made in the other too.
	/// </summary>
	public class GetCurrentActionsHandler : IHandleAsync<GetCurrentActions, List<Actie>>, IHandle<GetCurrentActions, List<Actie>>
	{
		private readonly ILog _Logger;
		private readonly IUnitOfWork _UnitOfWork;
		private readonly ICacheClient _cacheClient;

		public GetCurrentActionsHandler(IUnitOfWork unitOfWork, ICacheClient cacheClient)
		{
			_UnitOfWork = unitOfWork;
			_cacheClient = cacheClient;
			_Logger = LogManager.GetLogger(GetType());
		}

		public async Task<List<Actie>> Handle(GetCurrentActions message)
		{
			// als deze handler wordt aangeroepen vanaf het niet garrofen domein, dan moet er een key worden meegegeven, anders pakt hij
			// alleen acties aan die niet aan een park / platform zijn gekoppeld
			if (_UnitOfWork.DatabaseName == "bookzoplatform" && String.IsNullOrWhiteSpace(message.Platformkey))
				return new List<Actie>();

			// Without an explicit date the local calendar date is used, so both the result and the
			// cache key change at midnight.
			var date = message.Date ?? DateTime.Now.Date;

			// Takes the newest DatumtijdLaatstGewijzigd across all actions, not only the filtered
			// ones. With no rows or only null values it falls back to default(DateTime).
			var date_lastchanged = (await _UnitOfWork.Actie.FindAll()
				.Select(b => b.DatumtijdLaatstGewijzigd)
				.OrderByDescending(b => b)
				.FirstOrDefaultAsync()).GetValueOrDefault();

			// The date is formatted with the culture's short date pattern. Each platform and day
			// gets its own entry, and an empty platform key shares one entry per day.
			var cacheKey = $"GetCurrentActions_{_UnitOfWork.Hash}_{message.Platformkey}_{date:d}";
			var services = await _cacheClient.GetOrAddWithDateChangedAsync<Actie>(cacheKey,
				async (s, c) =>
				{
					// Only this loader reads the database. The related data is included so the
					// filters below can read Kortingperiode1 from the cached list.
					var acties = _UnitOfWork.Actie
						.IncludeOptimized(a => a.Kortingperiode1)
						.IncludeOptimized(a => a.ActieStaffel)
						.IncludeOptimized(a => a.ActieOmschrijving)
						.IncludeOptimized(a => a.ActieAccommodatie)
						.Cast<Actie>()
						.Where(a => a.IsDeleted == null && a.ActieVanaf <= date
												   && a.ActieTotEnMet >= date
												   && a.Optioneel == false);
					// alleeen acties tonen die bij het opgegeven park horen
					if (!String.IsNullOrWhiteSpace(message.Platformkey))
					{
						var parkconfigs = _UnitOfWork
							.Park.FindWhere(p => p.GarrofenPlatformLoginAPIKey == message.Platformkey)
							.Select(p => p.ID);
						// When a key is given, actions without a park, or with a park that does
						// not match the key, drop out.
						acties = acties.Where(q => q.ParkID != null && parkconfigs.Contains(q.ParkID.Value));
					}
					return await acties.OrderByDescending(a => a.ActieVanaf).ToListAsync();
				},
				date_lastchanged);

			var beschikbaarheden = services;

			var isKorting = message.ActionType == ActionType.Discount;

			// Any action type other than Discount selects only actions with IsKorting false.
			beschikbaarheden = beschikbaarheden.Where(a => a.IsKorting == isKorting).ToList();

			if (message.Arrival != null)
			{
				// The arrival day must lie inside the discount period, with both ends inclusive.
				beschikbaarheden = beschikbaarheden.Where(a =>
					a.Kortingperiode1.Vanaf <= message.Arrival.Value.Date &&
					a.Kortingperiode1.TotEnMet >= message.Arrival.Value.Date).ToList();

				// This is the lead time in days; for a date of 1 June and an arrival on 5 June it
				// is 4.
				var aantalNachtenVoorAankomst = (message.Arrival.Value.Date - date).TotalDays;

				// With a lead of 4, an action allowing at most 3 days is dropped while one
				// allowing 5 stays; null means no limit.
				beschikbaarheden = beschikbaarheden.Where(a => a.AantalNachtenVoorAankomst == null
															   || a.AantalNachtenVoorAankomst >= aantalNachtenVoorAankomst).ToList();
				// The same lead is checked against a lower bound: a minimum of 2 keeps the action,
				// and a minimum of 6 drops it.
				beschikbaarheden = beschikbaarheden.Where(a => a.MinAantalNachtenVoorAankomst == null
															   || a.MinAantalNachtenVoorAankomst <= aantalNachtenVoorAankomst).ToList();

				var dag = message.Arrival.Value.DayOfWeek.ToDagenVanDeWeek();
				// Actions marked AlleenOverVerblijfPeriode pass regardless of the weekday. Other
				// actions must have every bit of the arrival weekday's flag set in Actiefdagen.
				beschikbaarheden = beschikbaarheden.Where(a =>
					a.AlleenOverVerblijfPeriode
					|| (a.Actiefdagen & (int)dag) == (int)dag).ToList();
			}

			if (message.ChangedSince != null)
			{
				// The requested moment is converted to UTC before the inclusive comparison with
				// each action's last-change time.
				beschikbaarheden = beschikbaarheden.Where(a =>
					a.DatumtijdLaatstGewijzigd >= message.ChangedSince.Value.ToUniversalTime())
					.ToList();
			}

			if (message.Departure != null
				&& message.Arrival != null)
			{
				// These are the nights of the stay, computed only when both dates are present. An
				// arrival on 5 June and a departure on 12 June give 7.
				var aantalNachten =
					(message.Departure.Value.Date - message.Arrival.Value.Date).TotalDays;

				beschikbaarheden = beschikbaarheden.Where(a =>
				{
					// A null or 0 minimum or maximum means no bound. With 7 nights, a minimum of 3
					// and a maximum of 7 pass, while a maximum of 5 fails.
					if (((a.MinAantalNachten ?? 0) == 0 || a.MinAantalNachten <= aantalNachten)
						&& ((a.MaxAantalNachten ?? 0) == 0 || a.MaxAantalNachten >= aantalNachten))
						return true;

					return false;
				}).ToList();
			}

			return beschikbaarheden;
		}

		/// <summary>
		/// This is the blocking twin of the async Handle, with the same guard, cache key and
		/// filters.
		/// </summary>
		List<Actie> IHandle<GetCurrentActions, List<Actie>>.Handle(GetCurrentActions message)
		{
			// als deze handler wordt aangeroepen vanaf het niet garrofen domein, dan moet er een key worden meegegeven, anders pakt hij
			// alleen acties aan die niet aan een park / platform zijn gekoppeld
			if (_UnitOfWork.DatabaseName == "bookzoplatform" && String.IsNullOrWhiteSpace(message.Platformkey))
				return new List<Actie>();

			var date = message.Date ?? DateTime.Now.Date;

			var date_lastchanged = _UnitOfWork.Actie.FindAll()
				.Select(b => b.DatumtijdLaatstGewijzigd)
				.OrderByDescending(b => b)
				.FirstOrDefault().GetValueOrDefault();

			var cacheKey = $"GetCurrentActions_{_UnitOfWork.Hash}_{message.Platformkey}_{date:d}";
			List<Actie> services = _cacheClient.GetOrAddWithDateChanged<Actie>(cacheKey,
				(s, c) =>
				{
					var acties =
						_UnitOfWork.Actie
							.IncludeOptimized(a => a.Kortingperiode1)
							.IncludeOptimized(a => a.ActieStaffel)
							.IncludeOptimized(a => a.ActieOmschrijving)
							.IncludeOptimized(a => a.ActieAccommodatie)
							.Cast<Actie>()
							.Where(a => a.IsDeleted == null && a.ActieVanaf <= date
															&& a.ActieTotEnMet >= date
															&& a.Optioneel == false);
					// alleeen acties tonen die bij het opgegeven park horen
					if (!String.IsNullOrWhiteSpace(message.Platformkey))
					{
						var parkconfigs = _UnitOfWork
							.Park.FindWhere(p => p.GarrofenPlatformLoginAPIKey == message.Platformkey)
							.Select(p => p.ID);
						acties = acties.Where(q => q.ParkID != null && parkconfigs.Contains(q.ParkID.Value));
					}
					return acties.OrderByDescending(a => a.ActieVanaf).ToList();
				}, date_lastchanged);

			var beschikbaarheden = services;

			var isKorting = message.ActionType == ActionType.Discount;

			beschikbaarheden = beschikbaarheden.Where(a => a.IsKorting == isKorting).ToList();

			if (message.Arrival != null)
			{
				beschikbaarheden = beschikbaarheden.Where(a =>
					a.Kortingperiode1.Vanaf <= message.Arrival.Value.Date &&
					a.Kortingperiode1.TotEnMet >= message.Arrival.Value.Date).ToList();

				var aantalNachtenVoorAankomst = (message.Arrival.Value.Date - date).TotalDays;

				beschikbaarheden = beschikbaarheden.Where(a => a.AantalNachtenVoorAankomst == null
															   || a.AantalNachtenVoorAankomst >= aantalNachtenVoorAankomst).ToList();
				beschikbaarheden = beschikbaarheden.Where(a => a.MinAantalNachtenVoorAankomst == null
															   || a.MinAantalNachtenVoorAankomst <= aantalNachtenVoorAankomst).ToList();

				var dag = message.Arrival.Value.DayOfWeek.ToDagenVanDeWeek();
				beschikbaarheden = beschikbaarheden.Where(a =>
					a.AlleenOverVerblijfPeriode
					|| (a.Actiefdagen & (int)dag) == (int)dag).ToList();
			}

			if (message.ChangedSince != null)
			{
				beschikbaarheden = beschikbaarheden.Where(a =>
						a.DatumtijdLaatstGewijzigd >= message.ChangedSince.Value.ToUniversalTime())
					.ToList();
			}

			if (message.Departure != null
				&& message.Arrival != null)
			{
				var aantalNachten =
					(message.Departure.Value.Date - message.Arrival.Value.Date).TotalDays;

				beschikbaarheden = beschikbaarheden.Where(a =>
				{
					if (((a.MinAantalNachten ?? 0) == 0 || a.MinAantalNachten <= aantalNachten)
						&& ((a.MaxAantalNachten ?? 0) == 0 || a.MaxAantalNachten >= aantalNachten))
						return true;

					return false;
				}).ToList();
			}

			return beschikbaarheden;
		}
	}
}

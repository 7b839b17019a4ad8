/*
 * Builds a month-by-month list of upcoming arrangement arrival dates, each holding the distinct
 * departure, arrangement and accommodation combinations found for it. Handle queries the booking
 * table once, derives the months in memory, sorts them, then files each row under its month and
 * arrival. Dispose releases the unit of work.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Data.Entity.SqlServer;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Dto;
using ServiceStack.Logging;
using Garrofen.Business.Exceptions;

namespace Garrofen.Business.Handlers
{
	public class GetAvailableArrangementPeriodsHandler : Garrofen.Messaging.Interfaces.IHandleAsync<GetAvailableArrangementPeriodsRequest, List<ArrangementMonth>>
	{
		private readonly ILog _log;
		private readonly IUnitOfWork _UnitOfWork;
		private readonly ISettingsController _settingscontroller;


		public GetAvailableArrangementPeriodsHandler(IUnitOfWork unitOfWork, ISettingsController settingscontroller)
		{
			this._settingscontroller = settingscontroller;
			this._UnitOfWork = unitOfWork;
			this._log = LogManager.GetLogger(GetType());

		}
		public void Dispose()
		{
			this._UnitOfWork?.Dispose();

		}
		public async Task<List<ArrangementMonth>> Handle(GetAvailableArrangementPeriodsRequest message)
		{
			this._log.Info("GetAvailableArrangementPeriodsHandler", message);
			// When this setting has no value, the query applies no upper date limit.
			var onlineBoekenTotEnMet = this._settingscontroller.GetSettings().OnlineBoekenTotEnMet;

			// Keeps rows that are not deleted, have an arrangement and fall from the database
			// server's current time up to the setting's limit.
			var groups = await this._UnitOfWork.Boekingstabel.FindAll().Where(b => b.IsDeleted == null && b.Datum >= SqlFunctions.GetDate() && b.ArrangementID != null && (!onlineBoekenTotEnMet.HasValue || b.Datum <= onlineBoekenTotEnMet.Value)).Distinct().ToListAsync();

			var period_list = new List<ArrangementMonth>();

			// One entry per distinct year and month, stored as the first day of that month.
			foreach (var item in groups.Select(b => new { b.Datum.Month, b.Datum.Year }).Distinct())
			{
				period_list.Add(new ArrangementMonth() { Month = new DateTime(item.Year, item.Month, 1) });
			}

			// Chronological order, so December 2024 comes before January 2025.
			period_list.Sort((a, b) => a.Month.CompareTo(b.Month));

			foreach (var item in groups)
			{
				foreach (var period in period_list)
				{
					if (item.Datum.Year == period.Month.Year)
					{
						if (item.Datum.Month == period.Month.Month)
						{
							// Adding only when missing guarantees that Single below finds exactly
							// one match.
							if (!period.Periods.Any(p => p.Arrival == item.Datum))
							{
								period.Periods.Add(new ArrangementPeriod()
								{
									Arrival = item.Datum
								});
							}

							var period_period = period.Periods.Single(p => p.Arrival == item.Datum);

							// Rows repeating the same end date, arrangement and accommodation for
							// an arrival add no second departure.
							if (!period_period.Departures.Any(d => d.Departure == item.EindDatum && d.Arrangement == item.ArrangementID.Value && d.Accommodation == item.AccommodatieID.Value))
							{
								period_period.Departures.Add(new ArrangementDeparture()
								{
									Departure = item.EindDatum,
									Arrangement = item.ArrangementID.Value,
									Accommodation = item.AccommodatieID.Value
								});
							}
						}
					}
				}
			}



			return period_list;
		}
	}
}

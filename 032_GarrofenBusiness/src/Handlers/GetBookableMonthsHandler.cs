/*
 * Lists the months, each as its first day in ascending order, that have at least one bookable
 * price row from the earliest allowed arrival date onward, narrowed by the request's
 * accommodation, pet, person, group and arrangement filters. Handle fills in empty collections for
 * missing filters and builds a cache key from the unit of work's hash and the request's JSON. It
 * reads the newest change stamps of booking prices and accommodations, then hands the key, those
 * stamps and a query delegate to the cache helper. The delegate reads settings for the time zone
 * and booking lead time and runs one database query.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using ServiceStack;
using ServiceStack.Caching;
using ServiceStack.Logging;
using Garrofen.Business.Helpers;
using Garrofen.Shared.Interfaces;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using System.Data.Entity;
using System.Linq.Expressions;

namespace Garrofen.Business.Handlers
{
    public class GetBookableMonthsHandler : IHandleAsync<GetBookableMonthsRequest, List<DateTime>>
    {
        private readonly ILog _logger;
        private readonly IUnitOfWork _UnitOfWork;
        private readonly ISettingsController _settingscontroller;
        private readonly IProvideCurrentTime _timeprovider;
        private readonly ICacheClient _cacheClient;

        public GetBookableMonthsHandler(IUnitOfWork unitOfWork, ISettingsController settingscontroller, IProvideCurrentTime timeprovider, ICacheClient cacheClient)
        {
            _timeprovider = timeprovider;
            _settingscontroller = settingscontroller;
            _UnitOfWork = unitOfWork;
            _logger = LogManager.GetLogger(GetType());
            _cacheClient = cacheClient;
        }

        public async Task<List<DateTime>> Handle(GetBookableMonthsRequest message)
        {
            _logger.Info("GetBookableMonthsHandler", message);

            // Null filters become empty collections before the key is serialised, so a null and an
            // empty filter give the same key. The later Any and Contains calls also need non-null
            // collections.
            if (message.Arrangements == null)
            {
                message.Arrangements = new int[0];
            }
            if (message.ObjectIds == null)
            {
                message.ObjectIds = new int[0];
            }
            if (message.GroupIds == null)
            {
                message.GroupIds = new List<int>();
            }

            // The key holds the whole request, so each distinct filter combination is cached
            // separately within the same unit-of-work hash.
            var key = "GetBookableMonthsHandler_" + _UnitOfWork.Hash + "_" + message.ToJson();

            // MaxAsync over a nullable column yields null on an empty table, so GetValueOrDefault
            // turns that into DateTime.MinValue. Both stamps are passed with the key to the cache
            // helper.
            var lastBook = (await _UnitOfWork.BookingPrice.FindAll().MaxAsync(b => b.DatumtijdLaatstGewijzigd)).GetValueOrDefault();
            var lastobj = (await _UnitOfWork.Accommodatie.FindAll().MaxAsync(b => b.DatumtijdLaatstGewijzigd)).GetValueOrDefault();


            return await _cacheClient.GetOrAddWithDateChangedAsync<DateTime>(key, async (s, c) =>
                {
                    var anyarrangementid = message.Arrangements.Any();

                    var instellingen = await _settingscontroller.GetSettingsAsync();
                    var onlineBoekenTotEnMet = instellingen.OnlineBoekenTotEnMet;

                    var instOnline = await _settingscontroller.GetSettingsOnlineAsync();

                    var BookNightsBefore = instOnline.BookNightsBefore;
                    var BookHoursBefore = instOnline.BookHoursBefore;

                    TimeZoneInfo TurkisheTimeZone;

                    // FindSystemTimeZoneById throws when the id is unknown, so a bad TijdZone
                    // setting fails the whole request. Without a setting, the Windows id for
                    // Western Europe is used.
                    if (!string.IsNullOrWhiteSpace(instOnline.TijdZone))
                    {
                        TurkisheTimeZone = TimeZoneInfo.FindSystemTimeZoneById(instOnline.TijdZone);
                    }
                    else
                    {
                        TurkisheTimeZone = TimeZoneInfo.FindSystemTimeZoneById("W. Europe Standard Time");
                    }
                    var nu = TimeZoneInfo.ConvertTimeFromUtc(_timeprovider.UtcNow, TurkisheTimeZone);

                    // Earliest arrival day, local to the configured zone. Example: at 22:00 with
                    // BookNightsBefore 1 and BookHoursBefore 3, the result is 02:00 two days
                    // later, truncated to that date.
                    var datenow = nu.AddDays(BookNightsBefore).AddHours(BookHoursBefore).Date;

                    List<DateTime> months = new List<DateTime>();

                    // This stays an unexecuted query and is composed into the booking query below,
                    // so the accommodation filter runs in the same database round trip. An
                    // accommodation matches if it is online, not deleted, allows at least the
                    // requested number of pets, fits the person count between its minimum and its
                    // sleeping places, and appears in ObjectIds when any are given.
                    var objectids = _UnitOfWork.Accommodatie
                                               .FindWhere(a => a.OnlineBeschikbaar &&
                                                               a.IsDeleted == null &&
                                                               (!message.NumberOfPets.HasValue || (a.HuisdierenToegestaan && a.AantalHuisdieren >= message.NumberOfPets.Value)) &&
                                                               (!message.Persons.HasValue || (a.MinAantalPersonen <= message.Persons.Value && a.Slaapplaatsen >= message.Persons.Value)) &&
                                                               (!message.ObjectIds.Any() || message.ObjectIds.Contains(a.ID)))
                                               .Select(a => a.ID);

                    if (anyarrangementid)
                    {
                        // Each arrangement id is wrapped in commas, for example 7 becomes ",7,".
                        // The list's Contains is string equality, so a row matches only when its
                        // whole PossibleArrangementIds value equals one wrapped id.
                        var arrangementids = new List<string>();
                        foreach (var arc in message.Arrangements)
                        {
                            arrangementids.Add(string.Format(",{0},", arc));
                        }
                        var boekingen = _UnitOfWork.BookingPrice.FindAll()
                                                                .WhereBulkContains(objectids, x => x.AccommodationID)
                                                                .Where(b => b.IsDeleted == null && 
                                                                            b.ArrivalDate >= datenow &&
                                                                            ((!message.Arrangements.Any() && b.PossibleArrangementIds != ",,") || arrangementids.Contains(b.PossibleArrangementIds)) &&
                                                                            (!message.GroupIds.Any() || (b.GroupID != null && message.GroupIds.Contains(b.GroupID.Value))) &&
                                                                            (!onlineBoekenTotEnMet.HasValue || b.ArrivalDate <= onlineBoekenTotEnMet.Value))
                                                                .Select(b => new { Month = b.ArrivalDate.Month, Year = b.ArrivalDate.Year });

                        // Distinct runs in the database on year and month pairs. Each pair then
                        // becomes the first day of its month.
                        months = (await boekingen.Distinct().ToListAsync()).ConvertAll(r => new DateTime(r.Year, r.Month, 1));
                    }
                    else
                    {
                        // Same query as the arrangement branch, without any arrangement condition.
                        var boekingen = _UnitOfWork.BookingPrice.FindAll()
                                                                .WhereBulkContains(objectids, x => x.AccommodationID)
                                                                .Where(b => b.IsDeleted == null &&
                                                                            b.ArrivalDate >= datenow &&
                                                                            (!message.GroupIds.Any() || (b.GroupID != null && message.GroupIds.Contains(b.GroupID.Value))) &&
                                                                            (!onlineBoekenTotEnMet.HasValue || b.ArrivalDate <= onlineBoekenTotEnMet.Value))
                                                                .Select(b => new { Month = b.ArrivalDate.Month, Year = b.ArrivalDate.Year });

                        months = (await boekingen.Distinct().ToListAsync()).ConvertAll(r => new DateTime(r.Year, r.Month, 1));
                    }
                    // Distinct gives no order, so the months are sorted ascending before
                    // returning.
                    months.Sort((a, b) => a.CompareTo(b));
                    return months;
                }, lastobj, lastBook);
        }
    }
}

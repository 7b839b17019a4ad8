/*
 * Returns the rate plans that match a request. It loads every non-deleted rate plan, with its
 * prices, closures, land rows and costs, through the unit of work. It hands that loader, a key
 * built from the unit of work's hash, and the newest change time to the cache helper, and works on
 * the list the helper returns. That list is then filtered in memory by tour operator code or by
 * website and online flags. When both arrival and departure are given, it is narrowed further to
 * plans valid on the arrival date that are not closed for the accommodation on any night of the
 * stay.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity.SqlServer;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Caching;
using ServiceStack.Logging;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// Async handler that answers a GetCurrentRateplansRequest with a list of rate plans.
    /// </summary>
    public class GetCurrentRateplansRequestHandlerAsync : IHandleAsync<GetCurrentRateplansRequest, IList<Rateplan>>
    {
        private readonly ILog _logger;
        private readonly IUnitOfWork _UnitOfWork;
        private readonly ICacheClient _cacheClient;
        private string _key;

        public GetCurrentRateplansRequestHandlerAsync(IUnitOfWork unitOfWork,
            ICacheClient cacheClient)
        {
            // The logger is named after the runtime type, so a subclass would log under its own
            // name.
            _logger = LogManager.GetLogger(GetType());
            _UnitOfWork = unitOfWork;
            _key = "_RateplanList_" + _UnitOfWork.Hash;
            _cacheClient = cacheClient;
        }

        public async Task<IList<Rateplan>> Handle(GetCurrentRateplansRequest message)
        {
            _logger.Info("GetCurrentRateplansRequestHandler", message);

            // The fixed prefix plus the unit of work's hash gives each hash its own cache entry,
            // so lists from different hashes are never mixed.
            var key = "_RateplanList_20230704_" + _UnitOfWork.Hash;
            // Takes the latest DatumtijdLaatstGewijzigd over all rate plans by sorting descending
            // and taking the first. With no rows, or only null timestamps, FirstOrDefault yields
            // null and GetValueOrDefault turns it into DateTime.MinValue.
            var maxDateTimeOfRateplanChanges = _UnitOfWork.Rateplan.FindAll()
                .Select(b => b.DatumtijdLaatstGewijzigd).OrderByDescending(b => b).FirstOrDefault().GetValueOrDefault();

            // The lambda is only the loader. The cache helper decides, using
            // maxDateTimeOfRateplanChanges, whether to call it or to return the stored list. Its k
            // and v arguments are ignored.
            var Rateplans = _cacheClient.GetOrAddWithDateChanged<Rateplan>(key, (k, v) =>
            {
                // IncludeOptimized from Z.EntityFramework.Plus loads the three related
                // collections. The anonymous projection runs in SQL, where SqlFunctions.DataLength
                // returns only the byte length of Afbeelding, so the image itself is not fetched.
                // After ToList, the rows are copied into new Rateplan objects in memory, because
                // LINQ to Entities cannot construct a mapped entity inside a query. The cached
                // plans therefore carry AfbeeldingLength but no Afbeelding.
                return _UnitOfWork.Rateplan.IncludeOptimized(r => r.Prices)
                    .IncludeOptimized(r => r.RateplanClosed)
                    .IncludeOptimized(r => r.RateplanLand)
                    .Where(r => r.IsDeleted == null)
                    .Select(r => new
                    {

                        r.AanbetalingsDatumsoort,
                        r.Aanbetalingspercentage,
                        r.Aanbetalingsperiode,
                        r.AanbetalingsVoorNa,
                        r.Aankomstdagen,
                        r.Actiefdagen,
                        r.BeschikbaarEigenwebsite,
                        r.BetaalDatumsoort,
                        r.Betaalperiode,
                        r.BetaalVoorNa,
                        r.CanCombine,
                        r.ChannelManagerCode,
                        r.DatumtijdLaatstGewijzigd,
                        r.ExternID,
                        r.ID,
                        r.IsDeleted,
                        r.IsPercentage,
                        r.MaxStayDi,
                        r.MaxStayDo,
                        r.MaxStayMa,
                        r.MaxStayVr,
                        r.MaxStayWo,
                        r.MaxStayZa,
                        r.MaxStayZo,
                        r.MinStayDi,
                        r.MinStayDo,
                        r.MinStayMa,
                        r.MinStayVr,
                        r.MinStayWo,
                        r.MinStayZa,
                        r.MinStayZo,
                        r.Naam,
                        r.ParkID,
                        r.Toeslag,
                        r.ToeslagExtraChild,
                        r.ToeslagExtraPerson,
                        r.ToeslagExtraSenior,
                        r.ToeslagQuad,
                        r.ToeslagSingle,
                        r.ToeslagTriple,
                        r.TotenMet,
                        r.Vanaf,
                        r.Vertrekdagen,
                        AfbeeldingLength = SqlFunctions.DataLength(r.Afbeelding),
                        r.PolicyType,
                        r.MealType,
                        r.MinBookNightsBefore,
                        r.OnlineAvailable,
                        r.Prices,
                        r.RateplanClosed,
                        r.RateplanLand,
                        r.Costs
                    }).ToList()
                    .Select(r => new Rateplan()
                    {
                        PolicyType = r.PolicyType,
                        MealType = r.MealType,
                        MinBookNightsBefore = r.MinBookNightsBefore,
                        AanbetalingsDatumsoort = r.AanbetalingsDatumsoort,
                        Aanbetalingspercentage = r.Aanbetalingspercentage,
                        Aanbetalingsperiode = r.Aanbetalingsperiode,
                        AanbetalingsVoorNa = r.AanbetalingsVoorNa,
                        Aankomstdagen = r.Aankomstdagen,
                        Actiefdagen = r.Actiefdagen,
                        BeschikbaarEigenwebsite = r.BeschikbaarEigenwebsite,
                        BetaalDatumsoort = r.BetaalDatumsoort,
                        Betaalperiode = r.Betaalperiode,
                        BetaalVoorNa = r.BetaalVoorNa,
                        CanCombine = r.CanCombine,
                        ChannelManagerCode = r.ChannelManagerCode,
                        DatumtijdLaatstGewijzigd = r.DatumtijdLaatstGewijzigd,
                        ExternID = r.ExternID,
                        ID = r.ID,
                        IsDeleted = r.IsDeleted,
                        IsPercentage = r.IsPercentage,
                        MaxStayDi = r.MaxStayDi,
                        MaxStayDo = r.MaxStayDo,
                        MaxStayMa = r.MaxStayMa,
                        MaxStayVr = r.MaxStayVr,
                        MaxStayWo = r.MaxStayWo,
                        MaxStayZa = r.MaxStayZa,
                        MaxStayZo = r.MaxStayZo,
                        MinStayDi = r.MinStayDi,
                        MinStayDo = r.MinStayDo,
                        MinStayMa = r.MinStayMa,
                        MinStayVr = r.MinStayVr,
                        MinStayWo = r.MinStayWo,
                        MinStayZa = r.MinStayZa,
                        MinStayZo = r.MinStayZo,
                        Naam = r.Naam,
                        ParkID = r.ParkID,
                        Toeslag = r.Toeslag,
                        ToeslagExtraChild = r.ToeslagExtraChild,
                        ToeslagExtraPerson = r.ToeslagExtraPerson,
                        ToeslagExtraSenior = r.ToeslagExtraSenior,
                        ToeslagQuad = r.ToeslagQuad,
                        ToeslagSingle = r.ToeslagSingle,
                        ToeslagTriple = r.ToeslagTriple,
                        TotenMet = r.TotenMet,
                        Vanaf = r.Vanaf,
                        Vertrekdagen = r.Vertrekdagen,
                        OnlineAvailable = r.OnlineAvailable,
                        Prices = r.Prices,
                        RateplanClosed = r.RateplanClosed,
                        RateplanLand = r.RateplanLand,
                        AfbeeldingLength = r.AfbeeldingLength,
                        Costs = r.Costs

                    }).ToList();
            }, maxDateTimeOfRateplanChanges);

            // Starts from the full list returned by the cache helper. The branches below replace
            // it with new lists.
            IList<Rateplan> filteredRateplans = Rateplans;

            // A non-blank tour operator code takes precedence, and the website flag is then
            // ignored. The match is a substring test, so code "AB" also matches a
            // ChannelManagerCode of "XABY". Plans with a null code are excluded.
            if(!string.IsNullOrWhiteSpace(message.TouroperatorCode))
            {
                filteredRateplans =
                    filteredRateplans.Where(r => !r.IsDeleted.HasValue && r.ChannelManagerCode != null && r.ChannelManagerCode.Contains(message.TouroperatorCode)).ToList();
            }
            else
            {
                // Without a tour operator code, a plan must match the requested website
                // availability exactly and must also be online. Both branches repeat the IsDeleted
                // check.
                filteredRateplans =
                    filteredRateplans.Where(r => !r.IsDeleted.HasValue && r.BeschikbaarEigenwebsite == message.IsAvailableOnWebsite && r.OnlineAvailable).ToList();
            }


            // Date filtering applies only when both dates are present. A request with only one of
            // them skips it entirely.
            if (message.Arrival.HasValue && message.Departure.HasValue)
            {
                // Keeps plans whose Vanaf to TotenMet range, both ends inclusive, contains the
                // arrival date. Departure is not compared with that range.
                List<Rateplan> rateplanListTemp = filteredRateplans.Where(r => r.Vanaf <= message.Arrival && r.TotenMet >= message.Arrival).Distinct().ToList();

                // Walks the list backwards so that RemoveAt does not shift entries that are still
                // to be checked.
                for (int i = rateplanListTemp.Count - 1; i >= 0; i--)
                {
                    // Checks closure dates from arrival inclusive to departure exclusive. For
                    // arrival on the 1st and departure on the 4th, the 1st, 2nd and 3rd are
                    // checked. Only closed rows for the requested accommodation count.
                    // AccommodationId.Value is read only after the date and Closed tests pass, and
                    // it throws InvalidOperationException if the id is empty.
                    if (rateplanListTemp[i].RateplanClosed.Any(c =>
                        c.Datum.Date >= message.Arrival.Value.Date && c.Datum.Date < message.Departure.Value.Date && c.Closed &&
                        c.AccommodationId == message.AccommodationId.Value))
                    {
                        rateplanListTemp.RemoveAt(i);
                    }
                }

                // The date-filtered list is returned in place of filteredRateplans.
                return rateplanListTemp;
            }

            // Without both dates, the flag-filtered plans are returned as a new list.
            List<Rateplan> rateplanList = filteredRateplans.ToList();
            return rateplanList;
        }
    }
}

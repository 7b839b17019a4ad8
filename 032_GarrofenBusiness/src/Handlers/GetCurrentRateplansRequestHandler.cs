/*
 * Returns the rate plans that fit a request, working from one cached list of rate plans and
 * filtering it in memory on each call. The cache entry is looked up under a key that includes the
 * unit of work's Hash. The newest last-modified timestamp of the rate plan table is passed along
 * with the key. Plans are then narrowed by tour-operator code, or by website and online
 * availability, and, once both arrival and departure are known, by validity period, booking lead
 * time and closed days for the accommodation.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;
using System.Data.Entity.SqlServer;
using System.Linq;
using System.Linq.Expressions;
using ServiceStack.Logging;
using ServiceStack.Caching;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers
{
    public class GetCurrentRateplansRequestHandler : IHandle<GetCurrentRateplansRequest, IList<Rateplan>>
    {
        private readonly ILog _logger;
        private readonly IUnitOfWork _UnitOfWork;
        private readonly ICacheClient _cacheClient;

        public GetCurrentRateplansRequestHandler(IUnitOfWork unitOfWork, ICacheClient cacheClient)
        {
            _logger = LogManager.GetLogger(GetType());
            _UnitOfWork = unitOfWork;
            _cacheClient = cacheClient;
        }

        public IList<Rateplan> Handle(GetCurrentRateplansRequest message)
        {
            _logger.Info("GetCurrentRateplansRequestHandler", message);

            var cacheKey = "_RateplanList_20230704_" + _UnitOfWork.Hash;
            // The last argument is the greatest DatumtijdLaatstGewijzigd over all rate plans; with
            // no rows, or only null timestamps, GetValueOrDefault turns it into DateTime.MinValue.
            var List = _cacheClient.GetOrAddWithDateChanged<Rateplan>(cacheKey, (s, c) =>
            {
                // Only rows whose IsDeleted is null are loaded, together with their four related
                // collections through IncludeOptimized. The query projects into an anonymous type
                // so that SQL returns DATALENGTH of Afbeelding instead of the image bytes.
                // Rateplan objects are only built after ToList, because LINQ to Entities cannot
                // construct a mapped entity inside a query. The image itself stays unset, and only
                // its length is carried in AfbeeldingLength.
                return _UnitOfWork.Rateplan.IncludeOptimized(r => r.Prices).IncludeOptimized(r => r.RateplanClosed).IncludeOptimized(r => r.RateplanLand).IncludeOptimized(r => r.Costs).Where(r => r.IsDeleted == null)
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
                    AfbeeldingLengte = SqlFunctions.DataLength(r.Afbeelding),
                    r.PolicyType,
                    r.MealType,
                    r.MinBookNightsBefore,
                    r.OnlineAvailable,
                    r.Prices,
                    r.RateplanClosed,
                    r.RateplanLand,
                    r.Costs
                })
                .ToList().ConvertAll(r => new Rateplan()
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
                    Costs = r.Costs,
                    AfbeeldingLength = r.AfbeeldingLengte,
                });
            }, _UnitOfWork.Rateplan.FindAll().Select(b => b.DatumtijdLaatstGewijzigd).OrderByDescending(b => b).FirstOrDefault().GetValueOrDefault());

            // From here on, filtering runs as LINQ to Objects over the cached list, with no
            // further database query for the rate plans themselves.
            var query = List.AsQueryable();
            if (!string.IsNullOrWhiteSpace(message.TouroperatorCode))
            {
                // When a tour-operator code is given, ChannelManagerCode must match it exactly,
                // and the website and online flags are ignored.
                query = query.Where(r => r.IsDeleted == null && r.ChannelManagerCode == message.TouroperatorCode);
            }
            else
            {
                // Without a code, BeschikbaarEigenwebsite must equal the requested flag and
                // OnlineAvailable must be true. Plans whose OnlineAvailable is null or false are
                // dropped.
                query = query.Where(r => r.IsDeleted == null &&
                    (r.BeschikbaarEigenwebsite == message.IsAvailableOnWebsite &&
                    r.OnlineAvailable == true));
            }

            // The date filters apply only when both Arrival and Departure are set; otherwise the
            // list filtered by availability alone is returned at the end.
            if (message.Arrival.HasValue && message.Departure.HasValue)
            {
                // The time zone ID is taken from the first InstellingenOnline row.
                // FindSystemTimeZoneById throws if the ID is unknown on the machine, and the
                // fallback is a Windows zone ID.
                var timeZone = _UnitOfWork.InstellingenOnline.FindAll().Select(i => i.TijdZone).FirstOrDefault();
                TimeZoneInfo zone;

                if (!string.IsNullOrWhiteSpace(timeZone))
                {
                    zone = TimeZoneInfo.FindSystemTimeZoneById(timeZone);
                }
                else
                {
                    zone = TimeZoneInfo.FindSystemTimeZoneById("W. Europe Standard Time");
                }

                // Today is taken as the date in the configured zone rather than UTC, so the lead
                // time counts local calendar days.
                var date = TimeZoneInfo.ConvertTimeFromUtc(DateTime.UtcNow, zone).Date;
                // Example: arrival five days after the local date gives nightsBefore 5, so a plan
                // with MinBookNightsBefore 7 is excluded. An arrival in the past gives a negative
                // count.
                var nightsBefore = (message.Arrival.Value.Date - date).Days;

                // Only the arrival, including its time of day, is checked against the
                // Vanaf–TotenMet period; the departure is not checked against it.
                query = query.Where(r => r.Vanaf <= message.Arrival &&
                    r.TotenMet >= message.Arrival &&
                    r.MinBookNightsBefore <= nightsBefore);

                // ToList copies the filtered plans into a new list, so removing entries below
                // leaves the cached list unchanged.
                var result = query.ToList();
                // Walking backwards keeps RemoveAt from shifting entries that have not been
                // checked yet.
                for (int i = result.Count() - 1; i >= 0; i--)
                {
                    // A closed day from arrival up to but not including departure removes the
                    // plan. Example: arriving on the 1st and leaving on the 4th checks the 1st,
                    // 2nd and 3rd. AccommodationId is read with .Value only after a closed day in
                    // that range is found, so it must be set whenever one exists.
                    if (result[i].RateplanClosed.Any(c => c.Datum.Date >= message.Arrival.Value.Date && c.Datum.Date < message.Departure.Value.Date && c.Closed && c.AccommodationId == message.AccommodationId.Value))
                    {
                        result.RemoveAt(i);
                    }
                }
                return result;
            }

            return query.ToList();
        }
    }
}

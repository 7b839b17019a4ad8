/*
 * Finds the latest change time among a customer's active reservations, limited to a platform key's
 * parks when a key is given. The customer and park id queries are deferred with Future, so both
 * run in one batch when ToList materialises the park ids. The reservation query then filters by
 * status, deletion, park and customer and takes the newest DatumtijdLaatstGewijzigd.
 */
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using System;
using System.Linq;
using System.Threading.Tasks;
using System.Linq.Expressions;
using System.Data.Entity;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers
{
    public class GetLastReservationChangeDateHandler
        : IHandleAsync<GetLastReservationChangeDate, DateTime?>
    {
        private readonly ILog _logger;
        private readonly IUnitOfWork _UnitOfWork;
        public GetLastReservationChangeDateHandler(IUnitOfWork unitOfWork)
       {
            _logger = LogManager.GetLogger(GetType());
            _UnitOfWork = unitOfWork;
        }
        public Task<DateTime?> Handle(GetLastReservationChangeDate message)
        {
            // This matches on email or OpenId, so several customer rows can qualify.
            var klantIds = _UnitOfWork.Klant.FindWhere(k => (k.Email == message.Email || k.Openid == message.OpenId)).Select(x => x.ID).Future();
            var parkIds = _UnitOfWork.Park.FindWhere(p => (p.GarrofenPlatformLoginAPIKey == message.PlatformKey)).Select(p => p.ID).Future().ToList();

            // Only reservations in these five statuses count.
            int[] statussen = {
                (int)ReserveringStatus.Ontvangstbevestiging,
                (int)ReserveringStatus.Optie,
                (int)ReserveringStatus.WachtOpBetaling,
                (int)ReserveringStatus.Definitief,
                (int)ReserveringStatus.TijdelijkAangevraagd
            };

            // A null or empty PlatformKey disables the park filter, and a customer can match
            // either as the booker or as the invoice customer. The result is null when no
            // reservation qualifies.
            var date = _UnitOfWork.Reservering.AsNoTracking().Where(r => (message.PlatformKey == null || message.PlatformKey == "" || (r.ParkID != null && parkIds.Contains((int)(r.ParkID)))) &&
                statussen.Contains(r.Status) &&
                r.IsDeleted == null &&
                (klantIds.Contains(r.KlantID) || klantIds.Contains((int)r.FactuurKlantID))).Select(r => (DateTime?)r.DatumtijdLaatstGewijzigd).OrderByDescending(r => r).FirstOrDefaultAsync();
            return date;
        }

    }
}

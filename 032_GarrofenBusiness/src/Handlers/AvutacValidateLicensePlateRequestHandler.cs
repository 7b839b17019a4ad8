/*
 * Decides whether a license plate has a reservation that is valid today. It normalizes the plate,
 * then builds two queries that are not yet run: reservation ids whose traveller plate matches, and
 * ids of non-deleted accommodations, narrowed by barrier code when one is given. It works out
 * today's date in the time zone from the online settings, falling back to a fixed zone id. A
 * single joined query then checks for any match.
 */
using System;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using System.Threading.Tasks;
using System.Linq;
using ServiceStack.Logging;
using System.Data.Entity;
using System.Data.Entity.Infrastructure;

namespace Garrofen.Business.Handlers
{
    public class AvutacValidateLicensePlateRequestHandler : IHandleAsync<AvutacValidateLicensePlateRequest, bool>
    {
        private readonly ILog _log;

        private readonly IUnitOfWork _UnitOfWork;

        public AvutacValidateLicensePlateRequestHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;

            _log = LogManager.GetLogger(GetType());
        }

        public async Task<bool> Handle(AvutacValidateLicensePlateRequest message)
        {
            // Only reservations whose Status is one of these values can count; any other status is
            // ignored.
            int[] statussen = new int[] { 0, 1, 2, 16, 8 }; 

            // get the kenteken
            string licenceplate = "";
            // Everything up to and including the first dot is dropped, then spaces and hyphens are
            // removed, so "NL.AB-12 CD" becomes "AB12CD". Stored plates are stripped the same way
            // before they are compared.
            if(message.license_plate.Contains("."))
            {
                licenceplate = message.license_plate.Substring(message.license_plate.IndexOf(".") + 1).Replace(" ", "").Replace("-", "");
            }
            else
            {
                licenceplate = message.license_plate.Replace(" ", "").Replace("-", "");
            }

            // get the resrvations with that kenteken ( string )
            var reizigerReservationIds = _UnitOfWork.ReserveringReiziger.FindWhere(r => r.Kenteken.Replace(" ", "").Replace("-", "") == licenceplate).Select(r => r.Reservering);

            // get the instellingenonline
            var instellingenOnline = await _UnitOfWork.InstellingenOnline.FindAll().FirstOrDefaultAsync();

            // This stays an unexecuted query, so it is folded into the final query as a subquery
            // rather than loaded on its own.
            IQueryable<int> allowedAccs;
            // get the allowed accommodaties ( int )
            if (!string.IsNullOrWhiteSpace(message.barrier))
            {
                // The barrier matches any accommodation whose BarrierCode contains it as a
                // substring. Deleted accommodations (IsDeleted not null) are excluded in both
                // branches.
                allowedAccs = _UnitOfWork.Accommodatie.FindWhere(a => a.IsDeleted == null &&
                        a.BarrierCode.Contains(message.barrier)).Select(a => a.ID);
            }
            else
            {
                allowedAccs = _UnitOfWork.Accommodatie.FindWhere(a => a.IsDeleted == null).Select(a => a.ID);
            }

            TimeZoneInfo timezone;
            if (!string.IsNullOrWhiteSpace(instellingenOnline.TijdZone))
            {
                timezone = TimeZoneInfo.FindSystemTimeZoneById(instellingenOnline.TijdZone);
            }
            else
            {
                timezone = TimeZoneInfo.FindSystemTimeZoneById("W. Europe Standard Time");
            }
            // Taking Date drops the time, so the check below compares whole calendar days in the
            // chosen zone.
            var now = TimeZoneInfo.ConvertTimeFromUtc(DateTime.UtcNow, timezone).Date;

            // check for a current reservation
            bool result = await _UnitOfWork.Reservering.AsNoTracking().Join(_UnitOfWork.ReserveringRegel.AsNoTracking(), r => r.ID, rr => rr.Reservering, (r, rr) => new { r, rr })
                .Where(h__TransparentIdentifier0 => h__TransparentIdentifier0.r.IsDeleted == null && statussen.Contains(h__TransparentIdentifier0.r.Status) && h__TransparentIdentifier0.rr.Accommodatie != null && allowedAccs.Contains(h__TransparentIdentifier0.rr.Accommodatie.Value) && DbFunctions.TruncateTime(h__TransparentIdentifier0.r.Aankomstdatum) <= now && DbFunctions.TruncateTime(h__TransparentIdentifier0.r.Vertrekdatum) >= now && reizigerReservationIds.Contains(h__TransparentIdentifier0.r.ID))
                .Select(h__TransparentIdentifier0 => h__TransparentIdentifier0.r.ID).AnyAsync();

            // True when at least one non-deleted reservation meets all the conditions. Its status
            // must be allowed, one of its lines must be on an allowed accommodation, and its plate
            // must match. Its truncated arrival date must be on or before today and its departure
            // date on or after today, with both ends inclusive.
            return result;
        }
    }
}

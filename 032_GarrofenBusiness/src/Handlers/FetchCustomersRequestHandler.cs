/*
 * Returns customer records in one of two modes. When the request carries ids, customers are looked
 * up directly and no date rule applies. Otherwise it returns non-deleted customers changed on or
 * after ChangedSince, optionally narrowed to those with a reservation invoiced from a given number
 * onward. In that date mode, a ChangedSince before the start of the previous year is rejected.
 */
using ServiceStack.Logging;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using System.Data.Entity;
using Garrofen.Business.Helpers;

namespace Garrofen.Business.Handlers
{
    public class FetchCustomersRequestHandler : IHandleAsync<FetchCustomersRequest, List<Data.Models.Klant>>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _UnitOfWork;

        public FetchCustomersRequestHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task<List<Data.Models.Klant>> Handle(FetchCustomersRequest message)
        {
            _log.Info("FetchCustomersRequestHandler", message);
            
            if (message.Ids != null && message.Ids.Length>0)
            {

                // A first id of -1222 switches to returning all non-deleted customers, and any
                // further ids are then ignored.
                if (message.Ids[0] == -1222)
                {
                    return await _UnitOfWork.Klant
                        .FindWhere(k => k.IsDeleted == null)
                        .ToListAsync();
                }
                else
                {
                    // This lookup has no IsDeleted test, so deleted customers whose ids are asked
                    // for are returned too.
                    return await _UnitOfWork.Klant
                        .FindWhere(k => message.Ids.Contains(k.ID))
                        .ToListAsync();
                }
            }

            // The floor moves each new year: at any point in a year, ChangedSince may reach back
            // to 1 January of the year before, and no further.
            var minimum = new DateTime(DateTime.Now.Year - 1, 1, 1);
            if (message.ChangedSince < minimum)
            {
                throw new InvalidOperationException($"Method cannot be called with a changedsince date before {minimum:d}");
            }

            var query = _UnitOfWork.Klant
                .AsNoTracking()
                .Where(
                    k => k.IsDeleted == null
                    && k.DatumtijdLaatstGewijzigd >= message.ChangedSince
                );

            if (message.FromInvoiceNumber != null)
            {
                var klanten = _UnitOfWork.Reservering
                    .AsNoTracking()
                    .Where(r => r.Factuurnummer != null && r.Factuurnummer >= message.FromInvoiceNumber)
                    .Select(r => r.KlantID);

                // klanten is never enumerated here, so it stays part of the customer query instead
                // of being loaded first.
                query = query.Where(c => klanten.Contains(c.ID));
            }

            return await query.ToListAsync();
        }
    }
}

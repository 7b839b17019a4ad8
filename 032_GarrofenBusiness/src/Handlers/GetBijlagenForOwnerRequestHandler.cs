/*
 * Looks up the attachments that belong to a customer. If the request has no Id, it finds the
 * customer's id by OpenId among customers with KlantType 1, and it returns an empty list if none
 * is found. It then collects attachments linked directly to that customer, plus attachments linked
 * to the customer's reservations that have status 10. The results can be paged, newest first, and
 * each one is returned as a Bijlage holding only name, id and date.
 */
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class GetBijlagenForOwnerRequestHandler : IHandleAsync<GetBijlagenForOwnerRequest, List<Bijlage>>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _UnitOfWork;

        public GetBijlagenForOwnerRequestHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task<List<Bijlage>> Handle(GetBijlagenForOwnerRequest message)
        {
            _log.Info("GetBijlagenRequestHandler", message);
            if (message.Id == 0)
            {
                message.Id = await _UnitOfWork.Klant.FindWhere(k => k.KlantType == 1 && k.Openid == message.OpenId).Select(k=> k.ID).FirstOrDefaultAsync();
            }
            // FirstOrDefaultAsync yields 0 when no customer matches, so Id is checked again after
            // the lookup.
            if (message.Id == 0)
            {
                return new List<Bijlage>();
            }

            // This stays an unexecuted query, so Contains below becomes part of the same database
            // query instead of loading reservation ids first.
            var invoices = _UnitOfWork.Reservering.AsNoTracking().Where(r => r.Status == 10 && r.KlantID == message.Id).Select(r => r.ID);
            var list =  _UnitOfWork.Bijlage.AsNoTracking().Where(b => (b.BusinessType == BusinessType.Klanten && b.BusinessId == message.Id) || (b.BusinessType == BusinessType.Reserveringen && invoices.Contains(b.BusinessId)))
                .Select(b => new {b.Naam, b.ID, b.Datum});
            // Page is zero-based: Page 2 with Count 10 skips 20 rows and takes 10. A Count of 0 or
            // less returns every match, unordered.
            if (message.Count > 0)
            {
                list = list.OrderByDescending(q => q.Datum).Skip(message.Page * message.Count).Take(message.Count);
            }

            var data = await list.ToListAsync();
            // Only name, id and date are fetched, so every other Bijlage property stays at its
            // default.
            var returnData = new List<Bijlage>();
            foreach (var r in data)
            {
                returnData.Add(new Bijlage{Naam = r.Naam, Datum = r.Datum, ID = r.ID});
            }
            return returnData;
        }
    }

}

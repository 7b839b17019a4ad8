/*
 * Lists the accommodations offered online as ID and name pairs, sorted by the name that is
 * returned. The name is either the internal Naam or the description stored for land 1, depending
 * on InternalName.
 */
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Garrofen.Business.Handlers
{
    public class GetAllAccommodationsHandler :
    IHandle<GetAllAccommodationsRequest, List<Tuple<int, string>>>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _UnitOfWork;
        public GetAllAccommodationsHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _log = LogManager.GetLogger(this.GetType());
        }

        public List<Tuple<int, string>> Handle(GetAllAccommodationsRequest message)
        {
#pragma warning disable CS0472
            // The join keeps only accommodations that have a description row for land 1. Such an
            // accommodation must be neither deleted nor an object and must be marked available
            // online.
            var result = (from a in _UnitOfWork.Accommodatie.AsNoTracking()
                          join l in _UnitOfWork.AccommodatieLand.AsNoTracking() on a.ID equals l.Accommodatie
                          where a.IsDeleted == null && a.IsObject == false && a.OnlineBeschikbaar == true && l.Land == 1
                          select new
                          {
                              Id = a.ID,
                              Naam = l.Omschrijving,
                              InternalName = a.Naam
                          }).ToList();
#pragma warning restore CS0472

            result = result.OrderBy(r => message.InternalName ? r.InternalName : r.Naam).ToList();

            return result.ConvertAll(r => new Tuple<int, string>(r.Id, message.InternalName ? r.InternalName : r.Naam));
        }
    }
}

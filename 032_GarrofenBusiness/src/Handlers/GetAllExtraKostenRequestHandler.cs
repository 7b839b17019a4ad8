/*
 * Returns every ExtraKosten row with no IsDeleted value, either as plain untracked rows when only
 * base info is asked for, or with the land, BTW percentage and accommodation cost relations loaded
 * through Z.EntityFramework.Plus IncludeOptimized.
 */
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers
{
    public class GetAllExtraKostenRequestHandler : IHandle<GetAllExtraKostenRequest, List<ExtraKosten>>
    {
        private readonly IUnitOfWork _unitOfWork;

        public GetAllExtraKostenRequestHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
        }
        public List<ExtraKosten> Handle(GetAllExtraKostenRequest message)
        {
            if (message.OnlyBaseInfo)
                return _unitOfWork.ExtraKosten.AsNoTracking().Where(e=>e.IsDeleted == null).ToList();
            // This path does not call AsNoTracking, so the returned entities are tracked by the
            // unit of work's context, unlike the base-info result.
            return _unitOfWork.ExtraKosten.IncludeOptimized(x => x.ExtraKostenLand)
                              .IncludeOptimized(x => x.BtwPercentage1)
                              .IncludeOptimized(x => x.AccommodatieKosten)
                              .Where(e=>e.IsDeleted == null)
                              .ToList();
        }
    }
}

/*
 * Returns every cost flagged to be always added that is not deleted, read without change tracking.
 */
using System.Collections.Generic;
using System.Linq;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Handlers;

public class GetAllStandardCostsRequestHandler : IHandle<GetAllStandardCostsRequest, IEnumerable<ExtraKosten>>
{
    private readonly IUnitOfWork _unitOfWork;

    public GetAllStandardCostsRequestHandler(IUnitOfWork unitOfWork)
    {
        _unitOfWork = unitOfWork;
    }

    public IEnumerable<ExtraKosten> Handle(GetAllStandardCostsRequest message)
    {
        // ToList runs the query here, so the caller receives loaded rows rather than a deferred
        // query.
        return _unitOfWork.ExtraKosten.AsNoTracking()
            .Where(ek => ek.AltijdToevoegen && ek.IsDeleted == null)
            .ToList();
    }
}

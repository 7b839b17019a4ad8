using System.Collections.Generic;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Handlers.Reports;

public partial class GetPickupReportHandler : IHandle<GetPickupReportRequest, List<Pickup>>
{
    /// <summary>
    /// Only the constructor and the unit-of-work field are declared here; the request handling is
    /// declared in another part of this partial class.
    /// </summary>
    public GetPickupReportHandler(IUnitOfWork unitOfWork)
    {
        _unitOfWork = unitOfWork;
    }

    private Garrofen.Data.Interfaces.IUnitOfWork _unitOfWork;
}

using System.Collections.Generic;
using System.Data.Entity;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack;

namespace Garrofen.Business.Handlers.Reports
{
    /// <summary>
    /// Requires a placeholder helper besides the unit of work; the request is handled in another
    /// part of this class.
    /// </summary>
    public class GetEigenGebruikOverzichtRequestHandler : IHandle<GetEigenGebruikOverzichtRequest, List<EigenGebruikGroep>>
    {
        private IUnitOfWork _unitOfWork;
        private readonly ICreateReserveringPlaceholders _helper;
        public GetEigenGebruikOverzichtRequestHandler(IUnitOfWork unitOfWork, ICreateReserveringPlaceholders helper)
        {
            _unitOfWork = unitOfWork;
            _helper = helper;
        }
    }
}

/*
 * Loads one Analyse by the request's AnalyseId using the unit of work's FindById and returns it. A
 * missing row becomes an exception rather than a null result.
 */
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using System;
using Garrofen.Data.Models;

namespace Garrofen.Business.Handlers.Reports
{
    public class GetAnalyseByIdRequestHandler : IHandle<GetAnalyseByIdRequest, Analyse>
    {
        private readonly IUnitOfWork _unitOfWork;

        public GetAnalyseByIdRequestHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
        }

        public Analyse Handle(GetAnalyseByIdRequest message)
        {
            var analyse = _unitOfWork.Analyse.FindById(message.AnalyseId);

            // A null lookup throws InvalidOperationException, so callers never receive null and
            // must handle the exception for unknown ids.
            if (analyse == null)
            {
                throw new InvalidOperationException("This custom report could not be loaded because it does not exist.");
            }

            return analyse;
        }
    }
}

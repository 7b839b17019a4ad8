/*
 * Returns the accommodations whose CubilisId matches the requested code and that are not
 * soft-deleted and are available online, read without change tracking.
 */
using System.Collections.Generic;
using System.Linq;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class GetAccommodationsForCubilisCodeRequestHandler : IHandle<GetAccommodationsForCubilisCode, List<Accommodatie>>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _unitOfWork;

        public GetAccommodationsForCubilisCodeRequestHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        /// <summary>
        /// Compares the entity's CubilisId with message.CubilisCode, requires IsDeleted to be null
        /// and OnlineBeschikbaar to equal true. When nothing matches, the result is an empty list,
        /// not null.
        /// </summary>
        public List<Accommodatie> Handle(GetAccommodationsForCubilisCode message)
        {
            _log.Info("GetAccommodationsForCubilisCodeRequestHandler", message);
            return _unitOfWork.Accommodatie.AsNoTracking().Where(a => a.IsDeleted == null && a.CubilisId == message.CubilisCode && a.OnlineBeschikbaar == true).Select(a => a).ToList();
        }
    }
}

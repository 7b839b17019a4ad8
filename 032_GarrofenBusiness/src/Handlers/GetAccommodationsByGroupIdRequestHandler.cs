/*
 * Returns the accommodations of one reservation group that are not soft-deleted and are available
 * online, read without change tracking.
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
    public class GetAccommodationsByGroupIdRequestHandler : IHandle<GetAccommodationsByGroupId, List<Accommodatie>>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _unitOfWork;

        public GetAccommodationsByGroupIdRequestHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        /// <summary>
        /// Keeps rows whose IsDeleted is null, whose OnlineBeschikbaar equals true and whose
        /// ReserveringGroepID equals message.GroupId. A group with no such rows gives an empty
        /// list, not null.
        /// </summary>
        public List<Accommodatie> Handle(GetAccommodationsByGroupId message)
        {
            _log.Info("GetAccommodationsByGroupIdRequestHandler", message);
            return _unitOfWork.Accommodatie.AsNoTracking().Where(a => a.IsDeleted == null && a.OnlineBeschikbaar == true && a.ReserveringGroepID == message.GroupId).Select(a => a).ToList();
        }
    }
}

/*
 * Returns the accommodations whose TorCode matches the request and that are not soft-deleted and
 * are available online, read without change tracking.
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
    public class GetAccommodationsForTorCodeRequestHandler : IHandle<GetAccommodationsForTorCode, List<Accommodatie>>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _unitOfWork;

        public GetAccommodationsForTorCodeRequestHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        /// <summary>
        /// Compares TorCode with message.TorCode, requires IsDeleted to be null and
        /// OnlineBeschikbaar to equal true. A code with no match gives an empty list, not null.
        /// </summary>
        public List<Accommodatie> Handle(GetAccommodationsForTorCode message)
        {
            _log.Info("GetAccommodationsForTorCodeRequestHandler", message);
            return _unitOfWork.Accommodatie.AsNoTracking().Where(a => a.IsDeleted == null && a.TorCode == message.TorCode && a.OnlineBeschikbaar == true).Select(a => a).ToList();
        }
    }
}

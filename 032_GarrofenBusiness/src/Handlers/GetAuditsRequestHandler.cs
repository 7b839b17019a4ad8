/*
 * Returns the audit trail of one reservation, newest first, with the related user record loaded on
 * each entry.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack;
using ServiceStack.Logging;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// Get a list of audits for a specific reservation
    /// </summary>
    public class GetAuditsRequestHandler :
        IHandleAsync<GetAuditsRequest, IEnumerable<Audit>>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _unitOfWork;

        public GetAuditsRequestHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task<IEnumerable<Audit>> Handle(GetAuditsRequest message)
        {
            _log.Info($"GetAuditsRequestHandler", message);

            // Without a reservation id no query runs and an empty list is returned.
            if (message.ReservationId.HasValue)
            {
                // The filter keeps only audits of reservation objects whose ObjectID equals the
                // requested id, sorted by Datum descending.
                var audits = await _unitOfWork
                    .Audit
                    .IncludeOptimized(x => x.Gebruiker1)
                    .Where(x => x.ObjectType == (int)BusinessType.Reserveringen && x.ObjectID == message.ReservationId)
                    .OrderByDescending(x => x.Datum)
                    .ToListAsync();
                return audits;
            }

            return new List<Audit>();
        }
    }
}

/*
 * Fetches the audit records for one reservation by dispatching a GetAuditsRequest that carries the
 * reservation id, and returns the dispatcher's result unchanged. The dispatcher is disposed along
 * with the controller.
 */
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Data.Models;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;

namespace Garrofen.Business
{
    public class AuditController : BusinessController, IAuditController
    {
        private readonly IDispatcher _dispatcher;

        public AuditController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }

        /// <summary>
        /// The id is not checked here, so any int, including zero or a negative value, is sent on.
        /// </summary>
        public async Task<IEnumerable<Audit>> GetByReservationId(int reservationId)
        {
            var audits = await _dispatcher.DispatchWithResultAsync(new GetAuditsRequest { ReservationId = reservationId });
            return audits;
        }

        public override void Dispose()
        {
            _dispatcher?.Dispose();
        }
    }
}

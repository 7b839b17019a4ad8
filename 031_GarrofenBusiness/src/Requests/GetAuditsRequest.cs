/*
 * Request typed to an IEnumerable of Audit, with an optional reservation id.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;

namespace Garrofen.Business.Requests
{
    public class GetAuditsRequest : IRespondWith<IEnumerable<Audit>>
    {
        public int? ReservationId { get; set; }
    }
}

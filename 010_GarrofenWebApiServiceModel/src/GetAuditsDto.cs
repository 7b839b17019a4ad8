/*
 * Request and response DTOs for the audit trail of one reservation. A reservation id goes in and a
 * list of Audit records comes out. Each record holds the user, the time, an action id, free text
 * and before/after snapshots stored as strings.
 */
using System;
using System.Collections.Generic;
using ServiceStack;
namespace Garrofen.Web.Api.ServiceModel
{
    [Route("/GetAudits")]
    [Authenticate]
    [OpenDatabase]
    public class GetAudits : IReturn<GetAuditsResponse>
    {
        public int ReservationId { get; set; }
    }

    public class GetAuditsResponse
    {
        public IEnumerable<Audit> Result { get; set; }

        public ResponseStatus ResponseStatus { get; set; }
    }

    public class Audit
    {
        public int Id { get; set; }

        /// <summary>
        /// A DateTimeOffset keeps its offset, and comparisons use the UTC instant, so entries
        /// written in different offsets still sort in real time order.
        /// </summary>
        public DateTimeOffset Date { get; set; }

        public string Username { get; set; }

        public int ActionId { get; set; }

        public string Info { get; set; }

        public string ObjectBefore { get; set; }

        public string ObjectAfter { get; set; }

    }
}

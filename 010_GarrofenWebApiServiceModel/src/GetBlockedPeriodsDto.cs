/*
 * Request and response DTOs that list blocked periods within a Start/End window. The response
 * gives one Color for the whole result set, not one per period.
 */
using System;
using System.Collections.Generic;
using ServiceStack;

namespace Garrofen.Web.Api.ServiceModel
{
    [Route("/GetBlockedPeriods")]
    [Authenticate]
    [OpenDatabase]
    public class GetBlockedPeriods : IReturn<GetBlockedPeriodsResponse>
    {
        public DateTime Start { get; set; }
        public DateTime End { get; set; }
    }

    public class GetBlockedPeriodsResponse
    {
        public IEnumerable<BlockedPeriod> Result { get; set; }

        public string Color { get; set; }

        public ResponseStatus ResponseStatus { get; set; }
    }

    public class BlockedPeriod
    {
        /// <summary>
        /// Id and CreatedOn are nullable, so this class can carry a period that has no stored
        /// values yet. UpdateBlockedPeriod uses the same class for its input and its Result.
        /// </summary>
        public int? Id { get; set; }
        public int AccommodationId { get; set; }
        public DateTime StartDate { get; set; }
        public DateTime EndDate { get; set; }
        public bool WithTime { get; set; }
        public string Text { get; set; }
        public DateTime? CreatedOn { get; set; }
        public string CreatedBy { get; set; }
    }
}

/*
 * Request typed to a List of BookedPeriod for a set of object ids and a From–Until range, with an
 * object name and five boolean switches that all default to false.
 */
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;

namespace Garrofen.Business.Requests
{
    public class GetBookedPeriodsRequest : IRespondWith<List<BookedPeriod>>
    {
        public IEnumerable<int> ObjectIds { get; set; }
        public DateTime From { get; set; }
        public DateTime Until { get; set; }
        public bool ConcatPeriods { get; set; }
        public bool GetOwnBookings { get; set; }
        public string ObjectName { get; set; }
        public bool GetGroupIfNeeded { get; set; }
        public bool IsIcal { get; set; }

        public bool OnlyBlocked { get; set; }
    }
}

/*
 * Has the same date window, ChangedSince and OnlyOnline filters as GetOccupancyPerDayRequest, but
 * no AlsoCancelled, and is answered with a list of RevenuePerDay.
 */
using System;
using System.Collections.Generic;
using Garrofen.Business.Interfaces;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business
{
    public class GetRevenuePerDayRequest : IRespondWith<List<RevenuePerDay>>
    {
        public DateTime Start { get; set; }
        public DateTime End { get; set; }
        public DateTime? ChangedSince { get; set; }
        public bool OnlyOnline { get; set; }
    }
}

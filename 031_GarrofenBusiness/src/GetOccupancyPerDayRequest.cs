/*
 * Asks for a list of OccupancyPerDay between Start and End. It takes an optional ChangedSince
 * moment and flags for cancelled and online-only data, both false by default.
 */
using System;
using System.Collections.Generic;
using Garrofen.Business.Interfaces;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business
{
    public class GetOccupancyPerDayRequest : IRespondWith<List<OccupancyPerDay>>
    {
        public DateTime Start { get; set; }
        public DateTime End { get; set; }
        public DateTime? ChangedSince { get; set; }
        public bool AlsoCancelled { get; set; }
        public bool OnlyOnline { get; set; }
    }
}

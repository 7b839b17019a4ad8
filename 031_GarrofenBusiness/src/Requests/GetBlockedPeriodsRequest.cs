/*
 * Request typed to a List of AccommodatieBlokkering over a From–Until range, optionally narrowed
 * by a group id.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;

namespace Garrofen.Business.Requests
{
    public class GetBlockedPeriodsRequest : IRespondWith<List<AccommodatieBlokkering>>
    {
        public DateTime From { get; set; }
        public DateTime Until { get; set; }
        public int? GroupId { get; set; }
    }
}

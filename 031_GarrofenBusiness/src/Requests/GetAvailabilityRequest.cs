/*
 * Request typed to a List of Availability for a From–Until range and one group id, with an
 * optional changed-since time.
 */
using System;
using System.Collections.Generic;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class GetAvailabilityRequest : IRespondWith<List<Availability>>
    {
        public DateTime From { get; set; }
        public DateTime Until { get; set; }
        public int GroupId { get; set; }
        public DateTime? ChangedSince { get; set; }
    }
}

/*
 * Asks for bookable periods between From and Until. Pets and persons are nullable, and it can be
 * narrowed by group and object id lists.
 */
using System;
using System.Collections.Generic;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business
{
    public class GetBookablePeriodsRequest : IRespondWith<List<BookablePeriod>>
    {
        public GetBookablePeriodsRequest()
        {
            // Only ObjectIds is created here, so callers can Add to it at once. Group stays null
            // until it is assigned.
            ObjectIds = new List<int>();
        }
        public DateTime From { get; set; }
        public int? NumberOfPets { get; set; }
        public DateTime Until { get; set; }

        public List<int> Group { get; set; }
        public int? persons { get; set; }
        public List<int> ObjectIds { get; set; }
    }
}

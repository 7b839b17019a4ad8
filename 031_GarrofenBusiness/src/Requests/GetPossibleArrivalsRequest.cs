/*
 * Query answered with a list of DateTime holding possible arrivals in a From-Until span, filtered
 * by pets, persons, price id, objects, groups and arrangements.
 */
using System;
using System.Collections.Generic;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class GetPossibleArrivalsRequest : IRespondWith<List<DateTime>>
    {
        /// <summary>
        /// GroupId and ObjectIds start as empty lists; Arrangements stays null until set, and every
        /// nullable filter starts as null.
        /// </summary>
        public GetPossibleArrivalsRequest()
        {
            GroupId = new List<int>();
            ObjectIds = new List<int>();
        }

        public DateTime From { get; set; }
        public int? NumberOfPets { get; set; }
        public DateTime Until { get; set; }
        public int? PriceId { get; set; }
        public List<int> ObjectIds { get; set; }
        public int? ObjectId { get; set; }
        public List<int> GroupId { get; set; }

        public int? Persons { get; set; }
        public int[] Arrangements { get; set; }
    }
}

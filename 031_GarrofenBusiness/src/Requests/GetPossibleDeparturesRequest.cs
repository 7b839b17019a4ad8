/*
 * Query answered with a list of DateTime holding possible departures after From. Unlike the
 * arrivals query, it has no Until and names one accommodation.
 */
using System;
using System.Collections.Generic;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class GetPossibleDeparturesRequest : IRespondWith<List<DateTime>>
    {
        /// <summary>
        /// GroupId and ObjectIds start empty; Arrangements stays null until set.
        /// </summary>
        public GetPossibleDeparturesRequest()
        {
            GroupId = new List<int>();
            ObjectIds = new List<int>();
        }

        public DateTime From { get; set; }
        public List<int> GroupId { get; set; }
        public int? NumberOfPets { get; set; }
        public int? Persons { get; set; }
        public int? Accommodation { get; set; }

        public int[] Arrangements { get; set; }

        public List<int> ObjectIds { get; set; }
    }
}

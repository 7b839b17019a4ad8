/*
 * Request typed to a List of DateTime, with optional pet, room and person counts and collections
 * of group, object and arrangement ids.
 */
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;

namespace Garrofen.Business.Requests
{
    public class GetBookableMonthsRequest : IRespondWith<List<DateTime>>
    {
        /// <summary>
        /// Starts all three collections empty rather than null, so they can be enumerated without
        /// null checks unless a caller assigns null.
        /// </summary>
        public GetBookableMonthsRequest()
        {
            GroupIds = new List<int>();
            ObjectIds = new int[0];
            Arrangements = new int[0];
        }

        public List<int> GroupIds { get; set; }
        public int? NumberOfPets { get; set; }
        public int? NumberOfRooms { get; set; }
        public int? Persons { get; set; }
        public int[] Arrangements { get; set; }
        public int[] ObjectIds { get; set; }
    }
}

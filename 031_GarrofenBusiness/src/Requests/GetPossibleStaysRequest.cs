/*
 * Request typed to a List of PossibleStay, carrying action and arrangement ids, an optional date
 * window, optional minimum and maximum stay lengths, allowed ArrivalDays, object and group ids,
 * accommodations to book and a platform key.
 */
using Garrofen.Dto;
using System;
using System.Collections.Generic;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class GetPossibleStaysRequest : IRespondWith<List<PossibleStay>>
    {
        public int[] Actions { get; set; }
        public int[] Arrangements { get; set; }
        public DateTime? From { get; set; }
        public DateTime? Until { get; set; }
        public int? MinLenghtOfStay { get; set; }
        public int? MaxLenghtOfStay { get; set; }
        public ArrivalDays? ArrivalDays { get; set; }
        public int[] ObjectIds { get; set; }
        public int[] GroupIds { get; set; }

        public List<AccomodationToBook> Accomodations { get; set; }

        public string PlatformKey { get; set; }
    }
}

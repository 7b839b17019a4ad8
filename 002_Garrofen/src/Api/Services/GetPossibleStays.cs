/*
 * POST-only request for possible stays, built around a list of AccomodationToBook entries. It adds
 * an optional date window, minimum and maximum stay lengths, allowed arrival days, and filters for
 * actions, arrangements, objects and groups. Every field is nullable or an array, so the body may
 * omit any of them.
 */
using System;
using Garrofen.Api.Responses;
using Garrofen.Dto;
using ServiceStack;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Api.Services
{
    [Api("Gets all possible stays")]
    [Route("/GetPossibleStays", "POST")]
    [DataContract]
    [Authenticate]
    public class GetPossibleStays : IReturn<GetPossibleStaysResponse>
    {
        [ApiMember]
        [DataMember]
        public List<AccomodationToBook> AccommodationsToBook { get; set; }

        [ApiMember]
        [DataMember]
        public DateTime? From { get; set; }

        [ApiMember]
        [DataMember]
        public DateTime? Until { get; set; }

        /// <summary>
        /// MinLenghtOfStay and MaxLenghtOfStay are serialized under their property names, so
        /// renaming them changes the field names clients must send.
        /// </summary>
        [ApiMember]
        [DataMember]
        public int? MinLenghtOfStay { get; set; }

        [ApiMember]
        [DataMember]
        public int? MaxLenghtOfStay { get; set; }

        /// <summary>
        /// A nullable enum from Garrofen.Dto that stays null when the body omits it.
        /// </summary>
        [ApiMember]
        [DataMember]
        public ArrivalDays? ArrivalDays { get; set; }

        [ApiMember]
        [DataMember]
        public int[] Actions { get; set; }

        [ApiMember]
        [DataMember]
        public int[] Arrangements { get; set; }

        [ApiMember]
        [DataMember]
        public int[] ObjectIds { get; set; }

        [ApiMember]
        [DataMember]
        public int[] GroupIds { get; set; }

        [ApiMember]
        [DataMember]
        public string Platformkey { get; set; }
    }
}

/*
 * Request DTO for a search for free objects over an Arrival–Departure period, with one POST route
 * and nine GET routes. The GET routes split by prefix and by how many segments follow it, so the
 * segment count decides which occupancy fields the path fills. Fields that no route names, such as
 * Youths, Rateplan, ObjectIds, GroupIds, FlexibleDays and AccommodationsToBook, arrive only
 * through the query string or the POST body. AccommodationsToBook holds one AccomodationToBook
 * entry per accommodation, and GetPossibleStays reuses that type.
 */
using System;
using Garrofen.Dto;
using ServiceStack;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Api.Services
{
    /// <summary>
    /// Within each prefix the variable counts differ (2, 4, 5 and 8 for GetFreeObjects; 3, 5, 6 and
    /// 9 for the WithActions routes), so no two templates collide. For example,
    /// /GetFreeObjects/{a}/{d}/4/2/12 matches the five-variable route and sets NumberOfPersons 4,
    /// NumberOfPets 2 and GroupId 12. /GetFreeObjects/{a}/{d}/4/12 matches the four-variable route
    /// and leaves NumberOfPets null.
    /// </summary>
    [Api("Gets an list of free objects for the given period")]
    [Route("/GetFreeObjects", "POST")]
    [Route("/GetFreeObjects/{Arrival}/{Departure}", "GET")]
    [Route("/GetFreeObjects/{Arrival}/{Departure}/{NumberOfPersons}/{GroupId}", "GET")]
    [Route("/GetFreeObjects/{Arrival}/{Departure}/{NumberOfPersons}/{NumberOfPets}/{GroupId}", "GET")]
    [Route("/GetFreeObjects/{Arrival}/{Departure}/{Babies}/{Childs}/{Adults}/{Seniors}/{NumberOfPets}/{GroupId}", "GET")]
    [Route("/GetFreeObjectsWithActions/{Arrival}/{Departure}/{Actions}", "GET")]
    [Route("/GetFreeObjectsWithActions/{Arrival}/{Departure}/{NumberOfPersons}/{GroupId}/{Actions}", "GET")]
    [Route("/GetFreeObjectsWithActions/{Arrival}/{Departure}/{NumberOfPersons}/{NumberOfPets}/{GroupId}/{Actions}", "GET")]
    [Route("/GetFreeObjectsWithActions/{Arrival}/{Departure}/{Babies}/{Childs}/{Adults}/{Seniors}/{NumberOfPets}/{GroupId}/{Actions}", "GET")]
    [Route("/GetFreeObjectsWithArrangements/{Arrival}/{Departure}/{Arrangements}", "GET")]
    [DataContract]
    [Authenticate]
    public class GetFreeObjects : IReturn<GetFreeObjectsResponse>
    {
        /// <summary>
        /// Arrival and Departure are non-nullable, so a POST body that omits them binds
        /// DateTime.MinValue. IsRequired only documents them in the API metadata; this class does
        /// not enforce it.
        /// </summary>
        [DataMember]
        [ApiMember(IsRequired = true, DataType = "date")]
        public DateTime Arrival { get; set; }
        [DataMember]
        [ApiMember(IsRequired = true, DataType = "date")]
        public DateTime Departure { get; set; }
        /// <summary>
        /// Null means the caller sent nothing, which differs from an explicit 0. No route fills
        /// both this total and the Babies/Childs/Adults/Seniors split.
        /// </summary>
        [DataMember]
        [ApiMember(DataType = "integer")]
        public int? NumberOfPersons { get; set; }
        [DataMember]
        [ApiMember(DataType = "integer")]
        public int? Babies { get; set; }
        /// <summary>
        /// No route template contains Youths, so it binds only from the query string or a body.
        /// </summary>
        [DataMember]
        [ApiMember(DataType = "integer")]
        public int? Youths { get; set; }
        [DataMember]
        [ApiMember(DataType = "integer")]
        public int? Childs { get; set; }
        [DataMember]
        [ApiMember(DataType = "integer")]
        public int? Adults { get; set; }
        [DataMember]
        [ApiMember(DataType = "integer")]
        public int? Seniors { get; set; }
        [DataMember]
        [ApiMember(DataType = "integer")]
        public int? Rateplan { get; set; }
        [DataMember]
        [ApiMember(DataType = "integer")]
        public int? NumberOfPets { get; set; }
        /// <summary>
        /// No route fills this list; it comes from the query string or the POST body.
        /// </summary>
        [ApiMember]
        [DataMember]
        public List<int> ObjectIds { get; set; }
        [DataMember]
        [ApiMember(DataType = "integer")]
        public int? GroupId { get; set; }
        [ApiMember]
        [DataMember]
        public int[] GroupIds { get; set; }
        /// <summary>
        /// Filled from the last segment of the GetFreeObjectsWithActions routes; a segment such as
        /// 3,7 parses into {3, 7}.
        /// </summary>
        [DataMember]
        [ApiMember]
        public int[] Actions { get; set; }
        [DataMember]
        [ApiMember]
        public int[] Arrangements { get; set; }

        /// <summary>
        /// A single nullable id kept next to the ObjectIds list; no route fills it.
        /// </summary>
        [DataMember]
        [ApiMember(DataType = "integer")]
        public int? ObjectID { get; set; }

        [ApiMember]
        [DataMember]
        public string Platformkey { get; set; }

        [DataMember]
        [ApiMember(DataType = "integer")]
        public int? FlexibleDays { get; set; }

        /// <summary>
        /// Each entry gives one accommodation's own occupancy and arrangements, independent of the
        /// request-level counts.
        /// </summary>
        [DataMember]
        [ApiMember]
        public List<AccomodationToBook> AccommodationsToBook { get; set; }
    }
    /// <summary>
    /// Has no [DataContract], so every public property serializes. All fields are nullable or
    /// arrays, so a client may send any subset.
    /// </summary>
    public class AccomodationToBook
    {
        public int? ObjectId { get; set; }
        public int? GroupId { get; set; }
        public int? NumberOfPersons { get; set; }
        public int? NumberOfAdults { get; set; }
        public int? NumberOfChilds { get; set; }
        public int? NumberOfBabies { get; set; }
        public int? NumberOfYouths { get; set; }
        public int? NumberOfSeniors { get; set; }
        public int? NumberOfPets { get; set; }
        /// <summary>
        /// Arrangements for this one entry, separate from the request-level Arrangements array.
        /// </summary>
        public int[] ArrangementIds { get; set; }
        public int? PreferenceAccommodation { get; set; }
    }
}

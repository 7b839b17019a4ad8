using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Garrofen.Api.Responses;
using ServiceStack;

namespace Garrofen.Api.Services
{
    // The POST route takes the full body; each GET route binds only the path segments it names, so
    // any property left out of the path keeps its default or null.
    [DataContract]
    [Authenticate]
    [Api("Gets all the free periods for the given date-range")]
    [Route("/GetFreePeriods", "POST")]

    // Below routes are kept for legacy reasons, best is to post!
    [Route("/GetFreePeriods/{From}/{Until}", "GET")]
    [Route("/GetFreePeriods/{From}/{Until}/{Group}", "GET")]
    [Route("/GetFreePeriods/{From}/{Until}/{Group}/{Persons}", "GET")]
    [Route("/GetFreePeriods/{From}/{Until}/{Group}/{Persons}/{Pets}", "GET")]
    [Route("/GetFreePeriods/{From}/{Until}/{Group}/{Babies}/{Childs}/{Adults}/{Seniors}/{Pets}", "GET")]
    [Route("/GetFreePeriodsWithActions/{From}/{Until}/{Actions}", "GET")]
    [Route("/GetFreePeriodsWithActions/{From}/{Until}/{Group}/{Actions}", "GET")]
    [Route("/GetFreePeriodsWithActions/{From}/{Until}/{Group}/{Persons}/{Actions}", "GET")]
    [Route("/GetFreePeriodsWithActions/{From}/{Until}/{Group}/{Persons}/{Pets}/{Actions}", "GET")]
    [Route("/GetFreePeriodsWithActions/{From}/{Until}/{Group}/{Babies}/{Childs}/{Adults}/{Seniors}/{Pets}/{Actions}", "GET")]
    [Route("/GetFreePeriodsForObject/{From}/{Until}/{ObjectId}", "GET")]
    [Route("/GetFreePeriodsForObject/{From}/{Until}/{ObjectId}/{Persons}", "GET")]
    [Route("/GetFreePeriodsForObject/{From}/{Until}/{ObjectId}/{Persons}/{Pets}", "GET")]
    [Route("/GetFreePeriodsForObject/{From}/{Until}/{ObjectId}/{Babies}/{Childs}/{Adults}/{Seniors}/{Pets}", "GET")]
    [Route("/GetFreePeriodsWithArrangements/{From}/{Until}/{Arrangements}", "GET")]
    [Route("/GetFreePeriodsWithArrangements/{From}/{Until}/{Group}/{Arrangements}", "GET")]
    [Route("/GetFreePeriodsWithArrangements/{From}/{Until}/{Group}/{Persons}/{Arrangements}", "GET")]
    [Route("/GetFreePeriodsWithArrangements/{From}/{Until}/{Group}/{Persons}/{Pets}/{Arrangements}", "GET")]
    [Route("/GetFreePeriodsWithArrangements/{From}/{Until}/{Group}/{Babies}/{Childs}/{Adults}/{Seniors}/{Pets}/{Arrangements}", "GET")]
    public class GetFreePeriods : IReturn<GetFreePeriodsResponse>
    {
        /// <summary>
        /// Gets or sets a "changed since date" for delta calculation.
        /// </summary>
        /// <value>The changed since.</value>
        [DataMember, ApiMember(IsRequired = true, DataType = "date")]
        public DateTime? ChangedSince { get; set; }

        /// <summary>
        /// Start date / From date / Arrival day
        /// </summary>
        [DataMember, ApiMember(IsRequired = true, DataType = "date")]
        public DateTime From { get; set; }

        /// <summary>
        /// End date / Until date / Depature day
        /// </summary>
        [DataMember, ApiMember(IsRequired = true, DataType = "date")]
        public DateTime Until { get; set; }

        // Several groups at once, next to the single Group below.
        [DataMember, ApiMember]
        public int[] GroupIds { get; set; }

        /// <summary>
        /// For an object or kind of object
        /// </summary>
        [DataMember, ApiMember(DataType = "integer")]
        public int? Group { get; set; }

        // Several objects at once, next to the single ObjectId below.
        [DataMember, ApiMember]
        public List<int> ObjectIds { get; set; }

        /// <summary>
        /// The Id of a specific area/object
        /// </summary>
        [DataMember, ApiMember(DataType = "integer")]
        public int? ObjectId { get; set; }

        // Total person count, used by the shorter GET routes in place of the per-category counts.
        [DataMember, ApiMember(DataType = "integer")]
        public int? Persons { get; set; }

        // Optional filter by rate plan.
        [DataMember, ApiMember(DataType = "integer")]
        public int? RateplanId { get; set; }

        // Nullable; it is bound only by routes that carry a Pets segment.
        [DataMember, ApiMember(DataType = "integer")]
        public int? Pets { get; set; }

        /// <summary>
        /// A list of actions to filter the returned objects by (comma seperated list of Ids)
        /// </summary>
        [DataMember, ApiMember(Description = "Comma seperated list Ids")]
        public int[] Actions { get; set; }

        /// <summary>
        /// A list of arrangements to filter the returned objects by (comma seperated list of Ids)
        /// </summary>
        [DataMember, ApiMember(Description = "Comma seperated list Ids")]
        public int[] Arrangements { get; set; }

        // The per-category counts below are bound only by the longest GET routes or by a POST.
        [DataMember, ApiMember(DataType = "integer")]
        public int? Babies { get; set; }

        // Nullable; bound by the long routes or a POST.
        [DataMember, ApiMember(DataType = "integer")]
        public int? Childs { get; set; }

        // No GET route carries Youths, so it can only be sent through a POST.
        [DataMember, ApiMember(DataType = "integer")]
        public int? Youths { get; set; }

        // Nullable; bound by the long routes or a POST.
        [DataMember, ApiMember(DataType = "integer")]
        public int? Adults { get; set; }

        // Nullable; bound by the long routes or a POST.
        [DataMember, ApiMember(DataType = "integer")]
        public int? Seniors { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether to permutated the results.
        /// For example if we have Objects A, B and C and Objects A and B are available for the given time period
        /// but not Object C we can either show only Object A and B in the result list or a permutated list with: A, B and A + B.
        /// </summary>
        /// <value><c>true</c> if permutated; otherwise, <c>false</c>.</value>
        [DataMember, ApiMember(DataType = "bool", Description = "Permutated is obsolete and always is set to true.")]
        public bool Permutated { get; set; }

        // Platform key; no route binds it, so it arrives only in the body or the query string.
        [DataMember, ApiMember]
        public string Platformkey { get; set; }
    }
}

/*
 * Query answered with a list of BoekingsTabelWithCost for a From-Until span, together with the two
 * per-unit occupancy shapes the requests use. Accomodation holds non-nullable guest counts and a
 * single arrangement id, and is used here and by GetReservationProspectRequest. AccomodationToBook
 * holds nullable counts and an array of arrangement ids, and is used by GetFreeObjectsRequest.
 */
using System;
using System.Collections.Generic;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class GetFreePeriodsRequest : IRespondWith<List<BoekingsTabelWithCost>>
    {
        /// <summary>
        /// Group and ObjectIds are created empty, but Accomodations is left null, so any code
        /// reading it has to allow for null.
        /// </summary>
        public GetFreePeriodsRequest()
        {
            Group = new List<int>();
            ObjectIds = new List<int>();
        }

        public int[] Actions { get; set; }
        public int[] Arrangements { get; set; }
        public DateTime From { get; set; }
        public DateTime Until { get; set; }
        public List<int> Group { get; set; }
        public int? ObjectId { get; set; }
        public int? NumberOfPersons { get; set; }
        public int? NumberOfPets { get; set; }
        public int? Babies { get; set; }
        public int? Childs { get; set; }
        public int? Youths { get; set; }
        public int? Adults { get; set; }
        public int? Seniors { get; set; }
        public int? Rateplan { get; set; }

        /// <summary>
        /// Both flags default to false when a caller does not set them.
        /// </summary>
        public bool SkipExtraCosts { get; set; }
        public bool Permutated { get; set; }
        public DateTime? ChangedSince { get; set; }
        public List<int> ObjectIds { get; set; }
        public List<Accomodation> Accomodations { get; set; }
        public string Platformkey { get; set; }
    }

    /// <summary>
    /// Counts are plain ints, so a count that was never given arrives as 0 rather than null.
    /// </summary>
    public class Accomodation
    {
        public int? ObjectId { get; set; }
        public int? GroupId { get; set; }
        public int NumberOfAdults { get; set; }
        public int NumberOfChilds { get; set; }
        public int NumberOfBabies { get; set; }
        public int NumberOfYouths { get; set; }
        public int NumberOfSeniors { get; set; }
        public int NumberOfPets { get; set; }
        public int? ArrangementId { get; set; }
        public int? PreferenceAccommodation { get; set; }
    }


    /// <summary>
    /// Unlike Accomodation, every count here is nullable, so a count that was not given stays
    /// distinct from 0, and several arrangement ids can be listed.
    /// </summary>
    public class AccomodationToBook
    {
        public AccomodationToBook()
        {
        }

        public int? ObjectId { get; set; }
        public int? GroupId { get; set; }
        public int? NumberOfPersons { get; set; }
        public int? NumberOfAdults { get; set; }
        public int? NumberOfChilds { get; set; }
        public int? NumberOfYouths { get; set; }
        public int? NumberOfBabies { get; set; }
        public int? NumberOfSeniors { get; set; }
        public int? NumberOfPets { get; set; }
        public int[] ArrangementIds { get; set; }
        public int? PreferenceAccommodation { get; set; }
    }
}

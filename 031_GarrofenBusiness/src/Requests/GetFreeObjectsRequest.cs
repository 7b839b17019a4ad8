/*
 * Query answered with a list of FreeObject for one arrival-to-departure span. It carries guest
 * counts per category, pets, and optional filters by action, arrangement, group, single or
 * multiple objects, rate plan, flexible days and platform key, plus an optional per-unit
 * breakdown.
 */
using System;
using System.Collections.Generic;
using Garrofen.Messaging.Interfaces;
using Garrofen.Dto;

namespace Garrofen.Business.Requests
{
    public class GetFreeObjectsRequest : IRespondWith<List<FreeObject>>
    {
        /// <summary>
        /// Group and ObjectIds start as empty lists, so callers can add to them without a null
        /// check; Actions, Arrangements and Accomodations stay null until set.
        /// </summary>
        public GetFreeObjectsRequest()
        {
            Group = new List<int>();
            ObjectIds = new List<int>();
        }

        public int[] Actions { get; set; }
        public DateTime Arrival { get; set; }
        public DateTime Departure { get; set; }
        public int? NumberOfPersons { get; set; }
        public int? NumberOfPets { get; set; }
        public int? Babies { get; set; }
        public int? Youths { get; set; }
        public int? Childs { get; set; }
        public int? Adults { get; set; }
        public int? Seniors { get; set; }
        public List<int> Group { get; set; }
        public int[] Arrangements { get; set; }
        public int? ObjectID { get; set; }
        public int? FlexibleDays { get; set; }
        public List<int> ObjectIds { get; set; }
        public int? Rateplan { get; set; }
        /// <summary>
        /// Each entry is an AccomodationToBook, whose guest counts are nullable and which can list
        /// several arrangement ids.
        /// </summary>
        public List<AccomodationToBook> Accomodations { get; set; }
        public string Platformkey { get; set; }
    }
}

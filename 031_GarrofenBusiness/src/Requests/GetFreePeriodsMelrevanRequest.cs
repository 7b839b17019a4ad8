/*
 * Query answered with a list of BoekingsTabelWithCost for a From-Until span. It mirrors the
 * filters of GetFreePeriodsRequest and adds flags that force specific tables or group handling, a
 * number of nights, allowed discounts and a tour operator.
 */
using System;
using System.Collections.Generic;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class GetFreePeriodsMelrevanRequest : IRespondWith<List<BoekingsTabelWithCost>>
    {
        /// <summary>
        /// Only Group and ObjectIds are created empty; AllowedDiscounts, Actions and Arrangements
        /// remain null unless a caller sets them.
        /// </summary>
        public GetFreePeriodsMelrevanRequest()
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
        public int? Adults { get; set; }
        public int? Youths { get; set; }
        public int? Seniors { get; set; }
        public int? Rateplan { get; set; }
        public DateTime? ChangedSince { get; set; }
        /// <summary>
        /// Like the other bool flags in this class, this defaults to false when it is not assigned.
        /// </summary>
        public bool forceUntil { get; set; }
        public int? NumberOfNights { get; set; }

        public bool ForceBookingPriceTable { get; set; }

        public bool ForceGroup { get; set; }

        public bool ForceDirectBookTable { get; set; }

        public List<int> AllowedDiscounts { get; set; }

        public List<int> ObjectIds { get; set; }

        public string PlatformKey { get; set; }
        public string Touroperator { get; set; }
    }
}

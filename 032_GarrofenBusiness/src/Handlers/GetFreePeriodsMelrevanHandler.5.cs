/*
 * Declares the handler's request and result contract and a flat row type holding one sleeping
 * place's ID, its accommodation ID, five age-group suitability flags and an optional count of
 * babies without a bed.
 */
using System.Collections.Generic;
using LinqKit;
using Garrofen.Business.Requests;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack;
using Garrofen.Dto;
using Garrofen.Shared;

namespace Garrofen.Business.Handlers
{
    public partial class GetFreePeriodsMelrevanHandler : IHandleAsync<GetFreePeriodsMelrevanRequest, List<BoekingsTabelWithCost>>
    {
    }
    internal class SleepPlaceWithBabyCountWithoutBed
    {
        /// <summary>
        /// Nullable, so a row can carry no count at all, which is distinct from a count of zero.
        /// </summary>
        public int? BabyCountWithoutBed { get; set; }
        public int AccommodatieID { get; set; }
        public bool SuitedForBaby { get; set; }
        public bool SuitedForChild { get; set; }
        public bool SuitedForYouth { get; set; }
        public bool SuitedForAdult { get; set; }
        public bool SuitedForSenior { get; set; }
        public int ID { get; set; }
    }
}

/*
 * Loads every sleep place joined to its accommodation, copying the sleep place's age-group
 * suitability flags and the accommodation's baby-without-bed count into one flat, read-only row
 * per sleep place.
 */
using Garrofen.Business.Requests;
using Garrofen.Messaging.Interfaces;
using Garrofen.Shared;
using Garrofen.Data.Models;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers
{
    public partial class GetFreePeriodsMelrevanHandler : IHandleAsync<GetFreePeriodsMelrevanRequest, List<BoekingsTabelWithCost>>
    {
        /// <summary>
        /// Join is an inner join on AccommodatieID, so a sleep place whose AccommodatieID matches
        /// no accommodation ID is left out of the list.
        /// </summary>
        internal async Task<List<SleepPlaceWithBabyCountWithoutBed>> GetSleeplacesWithBabyCountWithoutQueryBinder()
        {
            // ToListAsync runs the whole join as one database query and returns the rows in
            // memory.
            return await _UnitOfWork.SleepPlaces
                .AsNoTracking()
                .Join(_UnitOfWork.Accommodatie.AsNoTracking(), sp => sp.AccommodatieID, a => a.ID,  (sp, a) => new SleepPlaceWithBabyCountWithoutBed()
                {
                    ID = sp.ID,
                    BabyCountWithoutBed = a.BabyCountWithoutBed,
                    AccommodatieID = sp.AccommodatieID,
                    SuitedForBaby = sp.SuitedForBaby,
                    SuitedForChild = sp.SuitedForChild,
                    SuitedForYouth = sp.SuitedForYouth,
                    SuitedForAdult = sp.SuitedForAdult,
                    SuitedForSenior = sp.SuitedForSenior
                }).ToListAsync();
        }
    }
}

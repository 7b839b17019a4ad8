/*
 * Deletes the stored booking prices of the current park whose external id is missing from the
 * request's list of prices. It loads every external id for the park into memory and takes the set
 * difference with the request. It then deletes the matching rows in batches until none match or a
 * round limit is reached. It returns true in every case where it completes, including when the
 * limit stops it early.
 */
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.OTA.Classes;

namespace Garrofen.Business.Handlers.OTA
{
    public class RemoveNonExistingPriceHandler : IHandleAsync<RemoveNonExistingPricesRequest, bool>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly IProvideParkID _provideParkID;

        public RemoveNonExistingPriceHandler(IProvideParkID provideParkID, IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
            _provideParkID = provideParkID;
        }

        public async Task<bool> Handle(RemoveNonExistingPricesRequest message)
        {
            // Every query below is scoped to this park, so prices belonging to other parks are
            // never compared or deleted.
            var parkId = _provideParkID.GetParkID();

            //Haal alle bestaande prices op.
            var currentPricesQuery = _unitOfWork.BookingPrice.FindWhere(a => a.ParkID == parkId && a.ExternID != null).Select(b => b.ExternID.Value);

            var currentPricesList = await currentPricesQuery.ToListAsync();

            //Bepaal welke prices er niet bijstaan in het PricesRequest
            var nonExisingIds = currentPricesList.Except(message.Prices).ToList();

            //Verwijder alle prices die hierboven zijn bepaald
            var toDeleteQuery = _unitOfWork.BookingPrice.FindWhere(b => b.ExternID != null && b.ParkID == parkId && nonExisingIds.Contains(b.ExternID.Value));
            var safetyCounter = 0;
            // The count is queried again on every round, so the loop keeps going for as long as
            // any matching rows are still found.
            while (await toDeleteQuery.CountAsync() > 0)
            {
                // Ordering by ID keeps the batches of 500 in a fixed order from one round to the
                // next.
                var toDelete = await toDeleteQuery.OrderBy(d => d.ID).Take(500).ToListAsync();
                if (toDelete.Any())
                {
                    _unitOfWork.BookingPrice.DeleteAll(toDelete);
                }
                // The break happens once the counter goes above 1000, so at most 1001 rounds run,
                // which is up to 500,500 rows.
                safetyCounter++;

                // Circuit breaker, allow max 500.000 to be deleted in one job
                if (safetyCounter > 1000)
                {
                    break;
                }
            }

            return true;
        }
    }
}

/*
 * Loads the booking-table rows for a date window that starts at the request's From and spans
 * NumberOfDays days. Soft-deleted rows and rows without an accommodation are skipped, and the rows
 * are read without change tracking.
 */
using System;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces.Requests.PrijzenBeheer;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Handlers.Prijzen
{
    public class FetchBoekingstabelHandler : IHandleAsync<FetchBoekingstabelRequest,
        System.Collections.Generic.List<Boekingstabel>>
    {
        private readonly IUnitOfWork _UnitOfWork;

        public FetchBoekingstabelHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
        }

        public async Task<System.Collections.Generic.List<Boekingstabel>> Handle(FetchBoekingstabelRequest message)
        {
            // Both bounds are inclusive, so From 1 March at midnight with NumberOfDays 2 covers
            // rows dated up to and including 3 March at midnight.
            var until = message.From.AddDays(message.NumberOfDays);

            var data = await _UnitOfWork.Boekingstabel.AsNoTracking()
                .Where(b =>
                    b.Datum >= message.From &&
                    b.Datum <= until &&
                    b.IsDeleted == null &&
                    b.AccommodatieID != null)
                .ToListAsync();

            return data;
        }
    }
}

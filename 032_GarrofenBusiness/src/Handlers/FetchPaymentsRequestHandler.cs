/*
 * Loads the payments changed after ChangedSince, then fetches the invoice numbers of their
 * reservations with a single query. Each payment is then paired with its number in memory.
 */
using ServiceStack.Logging;
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// Returns the payments changed after a date, each with the invoice number of the reservation
    /// it was made for (null while that reservation has no invoice).
    /// </summary>
    public class FetchPaymentsRequestHandler : IHandleAsync<FetchPaymentsRequest, List<BetalingDto>>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _UnitOfWork;

        public FetchPaymentsRequestHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task<List<BetalingDto>> Handle(FetchPaymentsRequest message)
        {
            _log.Info("FetchPaymentsRequestHandler", message);

            // Unlike the invoice and customer fetches, this handler has no earliest-date check and
            // no IsDeleted filter.
            var betalingen = await _UnitOfWork.Betaling.AsNoTracking()
                .Where(b => b.DatumtijdLaatstGewijzigd > message.ChangedSince)
                .ToListAsync();

            // Distinct stops repeated reservation ids from enlarging the id list sent to the
            // database. Several payments for one reservation then share one dictionary entry.
            var ids = betalingen.Select(b => b.BetalingVanReservering).Distinct().ToList();
            var factuurnummers = await _UnitOfWork.Reservering.AsNoTracking()
                .Where(r => ids.Contains(r.ID))
                .Select(r => new { r.ID, r.Factuurnummer })
                .ToDictionaryAsync(r => r.ID, r => r.Factuurnummer);

            // ConvertAll keeps the payments in their loaded order. TryGetValue gives null for a
            // payment whose reservation the lookup did not return.
            return betalingen.ConvertAll(b => new BetalingDto
            {
                Betaling = b,
                Factuurnummer = factuurnummers.TryGetValue(b.BetalingVanReservering, out var nummer) ? nummer : null
            });
        }
    }
}

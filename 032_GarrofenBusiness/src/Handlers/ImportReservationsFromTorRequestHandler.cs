/*
 * Collects channel reservations either from one posted booking or from the Tor reader, then splits
 * them by status into new, modified and cancelled. One import request is dispatched per non-empty
 * group, in that order, and each is awaited before the next starts.
 */
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Gateways.Interfaces;
using Garrofen.Gateways.Interfaces.ChannelManagers;
using Garrofen.Messaging.Interfaces;
using ServiceStack;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// Imports the Tor bookings: with JsonString the one booking it holds (as TorController does),
    /// else the bookings each Tor site (V3, TorType above 3) of this park's accommodations changed
    /// lately, handed to the new, modified and cancelled reservation imports by their status.
    /// </summary>
    public class ImportReservationsFromTorRequestHandler : IHandleAsync<ImportReservationsFromTorRequest>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly IReadTorV3Reservations _reader;
        private readonly IDispatcher _dispatcher;
        private readonly ILog _log;

        public ImportReservationsFromTorRequestHandler(IUnitOfWork unitOfWork, IReadTorV3Reservations reader, IDispatcher dispatcher)
        {
            _unitOfWork = unitOfWork;
            _reader = reader;
            _dispatcher = dispatcher;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task Handle(ImportReservationsFromTorRequest message)
        {
            var reservations = new List<ChannelReservation>();
            // A posted booking replaces the reader, so no Tor site is queried in that case.
            if (!string.IsNullOrWhiteSpace(message.JsonString))
            {
                reservations.Add(ReadTorV3Reservations.MapTorReservationToChannelReservation(message.JsonString.FromJson<Dto.TOR.Booking>(), ""));
            }
            else
            {
                // Each distinct TorType of live accommodations that have a TorCode gets one reader
                // call. For example, two accommodations of type 4 and one of type 5 give two
                // calls.
                var torTypes = _unitOfWork.Accommodatie.AsNoTracking()
                    .Where(a => a.IsDeleted == null && a.TorType > 3 && a.TorCode != null && a.TorCode != "").Select(a => a.TorType).Distinct().ToList();
                foreach (var torType in torTypes)
                    reservations.AddRange(await _reader.GetReservations(torType));
            }
            _log.Info($"Tor: {reservations.Count} bookings to import");

            // Status alone decides the group, and all three lists are built from the same
            // collected list.
            var cancelled = reservations.Where(r => r.Status == ChannelReservationStatus.Cancelled).ToList();
            var created = reservations.Where(r => r.Status == ChannelReservationStatus.New).ToList();
            // Modified means anything that is neither cancelled nor new, so every other status
            // lands here.
            var modified = reservations.Except(cancelled).Except(created).ToList();
            if (created.Any()) await _dispatcher.DispatchAsync(new ImportNewReservationsRequest { Reservations = created });
            if (modified.Any()) await _dispatcher.DispatchAsync(new ImportModifiedReservationsRequest { Reservations = modified });
            if (cancelled.Any()) await _dispatcher.DispatchAsync(new ImportCancelledReservationsRequest { Reservations = cancelled });
        }
    }
}

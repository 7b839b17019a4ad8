/*
 * Looks up bookings by reservation number or by the room currently being stayed in. It returns one
 * flattened row per booking and room with guest name, title, country code and room name. The
 * search starts from reservation lines rather than reservations, because the room and the number
 * are both reached through a line.
 */
using System.Threading.Tasks;
using System.Linq;
using System;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using System.Collections.Generic;
using System.Data.Entity;
using Garrofen.Data.Models;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers
{
    public partial class FindReservationRequestHander : IHandleAsync<FindReservationRequest, List<FindReservationResult>>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _unitOfWork;
        private readonly IAccommodationController _accController;
        private readonly ISettingsController _settingsController;

        public FindReservationRequestHander(IUnitOfWork unitOfWork, IAccommodationController accController, ISettingsController settingsController)
        {
            _unitOfWork = unitOfWork;
            _log = LogManager.GetLogger(this.GetType());
            _accController = accController;
            _settingsController = settingsController;
        }

        /// <summary>
        /// With IsNumber the booking with that number; else the bookings staying today in the
        /// accommodation named Query, or with IsCashAccount in the cash account (the accommodation
        /// named "CashAccount" that walk-in sales are charged to). Deleted and cancelled bookings
        /// are not found.
        /// </summary>
        public async Task<List<FindReservationResult>> Handle(FindReservationRequest message)
        {
            var now = DateTime.Now;
            // Every search skips lines without an accommodation, lines of deleted reservations,
            // and reservations whose status is in GetBookedPeriodsHander.Released.
            var lines = _unitOfWork.ReserveringRegel.AsNoTracking()
                .Where(r => r.Accommodatie != null && r.Reservering1.IsDeleted == null && !GetBookedPeriodsHander.Released.Contains(r.Reservering1.Status));
            if (message.IsNumber)
            {
                // If the query is not a valid number, TryParse leaves nummer at 0. The search then
                // only matches a reservation numbered 0.
                int.TryParse(message.Query, out var nummer);
                lines = lines.Where(r => r.Reservering1.Reserveringnummer == nummer);
            }
            else
            {
                var room = message.IsCashAccount ? "CashAccount" : message.Query;
                // The stay test is half-open. A guest whose departure moment has already been
                // reached no longer matches, while one arriving exactly now does.
                lines = lines.Where(r => r.Accommodatie1.Naam == room && r.Reservering1.Aankomstdatum <= now && now < r.Reservering1.Vertrekdatum);
            }
            // The columns are projected before Distinct, so a booking with several lines on the
            // same room yields one row. In a number search, a booking spread over several rooms
            // yields one row per room.
            var found = await lines.Select(r => new
            {
                r.Reservering1.Reserveringnummer, r.Reservering1.Klant.Voornaam, r.Reservering1.Klant.Aanhef, r.Reservering1.Klant.Achternaam,
                r.Reservering1.Klant.Land1.LandcodeTweeLetterig, r.Accommodatie1.Naam
            }).Distinct().ToListAsync();
            // This mapping runs in memory after the query. A booking without a number gives a null
            // ReservationNumber.
            return found.Select(r => new FindReservationResult
            {
                ReservationNumber = r.Reserveringnummer?.ToString(), GuestFirstName = r.Voornaam, GuestTitle = r.Aanhef, GuestLastName = r.Achternaam,
                GuestCountry = r.LandcodeTweeLetterig, Roomname = r.Naam
            }).ToList();
        }
    }
}

/*
 * Updates a reservation's check-in or check-out state. Handle loads the reservation with its lines
 * and chooses a path by which undo flag has a value. It then stamps the change time and flags the
 * booked accommodations, saving everything in one CommitAsync call, and writes an audit record
 * afterwards. On a check-in it also returns the other reservations on the same accommodations
 * whose guests are still checked in.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Drawing;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Data.Helpers;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers
{
    public partial class CheckInCheckOutReservationRequestHandler : IHandleAsync<CheckInCheckOutReservationRequest, Tuple<Reservering, IEnumerable<Reservering>>>
	{
		private readonly IUnitOfWork _unitOfWork;
        private readonly IAuditHelper _auditHelper;

        public CheckInCheckOutReservationRequestHandler(IUnitOfWork unitOfWork, IAuditHelper auditHelper)
		{
			_unitOfWork = unitOfWork;
            _auditHelper = auditHelper;
		}

		/// <summary>
		/// Returns the updated reservation together with the other still-checked-in reservations;
		/// that second item is null on the check-out path.
		/// </summary>
		public async Task<Tuple<Reservering, IEnumerable<Reservering>>> Handle(CheckInCheckOutReservationRequest message)
		{
			IEnumerable<Reservering> stillCheckedInReservations = null;
			Reservering reservering = await _unitOfWork.Reservering
					   .IncludeOptimized(x => x.ReserveringRegel)
						.Where(x => x.ID == message.ReservationId)
						.FirstOrDefaultAsync();

			// UndoCheckIn is tested first, so when both flags have a value the check-out flag is
			// ignored.
			if (message.UndoCheckIn.HasValue)
			{
				stillCheckedInReservations = await CheckIn(message, reservering);
			}
			else if (message.UndoCheckOut.HasValue)
			{
				CheckOut(message, reservering);
			}
			else
			{
				throw new ArgumentOutOfRangeException("Missing indication to check in or check out");
			}

			// These changes are made before CommitAsync so they are saved together with the state
			// change.
			reservering.DatumtijdLaatstGewijzigd = DateTime.UtcNow;
			await SetAccommodationsColorToDirty(reservering);

			await _unitOfWork.CommitAsync();

			// Any audit failure is swallowed, because the reservation is already committed and the
			// request still succeeds.
			try
			{
                //Save the audit record for the state.
                await _auditHelper.AddAuditRecordAsync(CrudAction.Update,
                    BusinessType.Reserveringen,
                    "",
                    "",
                    reservering.ID,
                    $"Reservation checkin status set to: {reservering.Ingechecked}",
                    DateTime.UtcNow,
                    TimeZoneInfo.Utc,
                    message.UserId);
            }
            catch
            {
                // ignored
            }

			return new Tuple<Reservering, IEnumerable<Reservering>>(reservering, stillCheckedInReservations);
		}

		/// <summary>
		/// Sets the header colour of each accommodation on the reservation's lines to IndianRed as
		/// an ARGB int, skipping lines without an accommodation. It only marks the entities as
		/// updated, and Handle's commit saves them.
		/// </summary>
		private async Task SetAccommodationsColorToDirty(Reservering reservering)
		{
			var accommodationIds = reservering.ReserveringRegel.Where(x => x.Accommodatie.HasValue).Select(x => x.Accommodatie).ToList();
			var accommodations = await _unitOfWork.Accommodatie
				.FindWhere(x => accommodationIds.Contains(x.ID))
				.ToListAsync();
			foreach (var accommodation in accommodations)
			{
				accommodation.ColorHeader = Color.IndianRed.ToArgb();
				_unitOfWork.Accommodatie.Update(accommodation);
			}
		}

		/// <summary>
		/// Checks the guest in (or, undoing, out again) and, on a check-in, returns the other
		/// bookings of the same accommodations whose guests are still checked in.
		/// </summary>
		private async Task<IEnumerable<Reservering>> CheckIn(CheckInCheckOutReservationRequest message, Reservering reservering)
		{
			// Undoing a check-in clears the time and returns an empty list rather than null.
			if (message.UndoCheckIn.Value)
			{
				reservering.CheckinTijd = null;
				reservering.Ingechecked = false;
				return new List<Reservering>();
			}
			reservering.CheckinTijd = DateTime.UtcNow;
			reservering.Ingechecked = true;
			var accommodationIds = reservering.ReserveringRegel.Where(x => x.Accommodatie.HasValue).Select(x => x.Accommodatie).ToList();
			// AsNoTracking keeps these read-only results out of the commit. The query drops this
			// reservation and rows with IsDeleted set, and matches a reservation if any of its
			// lines shares an accommodation.
			return await _unitOfWork.Reservering.AsNoTracking()
				.Where(r => r.ID != reservering.ID && r.IsDeleted == null && r.Ingechecked && r.ReserveringRegel.Any(x => accommodationIds.Contains(x.Accommodatie)))
				.ToListAsync();
		}

		private void CheckOut(CheckInCheckOutReservationRequest message, Reservering reservering)
		{
			bool undoCheckOut = message.UndoCheckOut.Value;
            // Undoing a check-out clears the checkout time and marks the guest checked in again,
            // leaving CheckinTijd as it was.
            if (undoCheckOut)
            {
                reservering.CheckoutTijd = null;
                reservering.Ingechecked = true;
            }
            else
            {
                reservering.CheckoutTijd = DateTime.UtcNow;
                reservering.Ingechecked = false;
            }
        }
    }
}

/*
 * Builds the owner-dashboard booking list for one accommodation and year, and first saves any
 * accept or decline decision sent with the request. Handle finds the owner account and decides
 * from accommodation, owner and global settings whether bookings may be shown, returning early if
 * not. Otherwise it applies the decision through AcceptDeclineReservation and loads reservations
 * through FetchReservationsForOwnerRequestHandler. Each matching arrangement line becomes an
 * OwnerReservationInfo with a booking state, visible extra costs and placeholder data. The list is
 * sorted by state, then by latest arrival first.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers.MoreLinq;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers.Reservation
{
    public class
        GetOwnerDashboardBookingsRequestHandler : IHandleAsync<GetOwnerDashboardBookingsRequest,
            GetOwnerDashboardBookingsResponse>
    {
        private readonly ICreateReserveringPlaceholders _createReserveringPlaceholders;
        private readonly IUnitOfWork _unitOfWork;
        private readonly ILog _logger;
        private readonly ISettingsController _settingsController;

        public GetOwnerDashboardBookingsRequestHandler(
            IUnitOfWork unitOfWork,
            ISettingsController settingsController,
            ICreateReserveringPlaceholders createReserveringPlaceholders)
        {
            _unitOfWork = unitOfWork;
            _createReserveringPlaceholders = createReserveringPlaceholders;
            _logger = LogManager.GetLogger(GetType());
            _settingsController = settingsController;
        }

        /// <summary>
        /// Does nothing unless ProcessReservationId is set. An accept date wins over a decline date
        /// when both are present, and setting one clears the other. If neither date is set, the
        /// reservation is still updated and committed unchanged.
        /// </summary>
        private async Task AcceptDeclineReservation(GetOwnerDashboardBookingsRequest message)
        {
            if (!message.ProcessReservationId.HasValue) return;
            // The cast is safe because HasValue was checked just above.
            var reservation = _unitOfWork.Reservering.FindById((int) message.ProcessReservationId);
            if (message.AcceptedDate != null)
            {
                reservation.ApprovedByOwnerAt = message.AcceptedDate;
                reservation.DeclinedByOwnerAt = null;
                reservation.DeclinedReason = "";
            }
            else if (message.DeclinedDate != null)
            {
                reservation.DeclinedByOwnerAt = message.DeclinedDate;
                reservation.DeclinedReason = message.DeclinedReason;
                reservation.ApprovedByOwnerAt = null;
            }

            // Committing here, before the fetch in Handle, makes the fetched reservations already
            // show the new accept or decline state.
            _unitOfWork.Reservering.Update(reservation);
            await _unitOfWork.CommitAsync(true);
        }

        public async Task<GetOwnerDashboardBookingsResponse> Handle(GetOwnerDashboardBookingsRequest message)
        {
            // Built directly with the same unit of work, so it reads through the same context as
            // this handler.
            var handler = new FetchReservationsForOwnerRequestHandler(_unitOfWork, _settingsController);
            var accommodationIds = new List<int> {message.ObjectID};
            // The owner must be of type Eigenaar, match the email without regard to case, and
            // match the auth id. The found ID then overwrites message.OwnerID, so the later
            // filters use this matched owner.
            var ownerAuthInfo = await _unitOfWork.Klant.FindWhere(k =>
                    k.KlantType == (int) EKlantType.Eigenaar &&
                    k.Email.ToLower() == message.Email.ToLower() &&
                    k.Openid == message.UserAuthId)
                .Select(k => new
                {
                    k.ID,
                    k.NeedsPersonalData,
                    k.OmzetEigenaarTonen
                })
                .FirstOrDefaultAsync();
            message.OwnerID = ownerAuthInfo.ID;
            var accommodation = await _unitOfWork.Accommodatie.FindWhere(a => a.ID == message.ObjectID)
                .Select(a => new
                {
                    a.OmzetEigenaarTonen,
                    a.AfrekenenUitPoule,
                    a.ReserveringGroepID
                })
                .FirstOrDefaultAsync();

            // The first non-null value wins: accommodation, then owner, then the global online
            // setting. Example: accommodation null and owner false gives false, even if the global
            // value is true.
            var showOwnerBookings =
                accommodation.OmzetEigenaarTonen ??
                ownerAuthInfo.OmzetEigenaarTonen ??
                _settingsController.GetSettingsOnline().OmzetEigenarenTonen;

            var omzetOverHelePark = _settingsController.GetSettingsOnline().OmzetOverHelePark;
            var showBookingsFromGroup = accommodation.AfrekenenUitPoule;

            // && binds tighter than ||, so OwnerCanApproveOptions alone is enough to show
            // bookings. Example: showOwnerBookings true and omzetOverHelePark true with
            // OwnerCanApproveOptions false gives false.
            var response = new GetOwnerDashboardBookingsResponse
            {
                ShowBookings =
                    showOwnerBookings && !omzetOverHelePark && !showBookingsFromGroup ||
                    _settingsController.GetSettings().OwnerCanApproveOptions
            };

            // This return comes before AcceptDeclineReservation, so no decision is saved while
            // bookings are hidden.
            if (!response.ShowBookings) return response;

            await AcceptDeclineReservation(message);

            var reservations = await handler.Handle(new FetchReservationsForOwnerRequest(
                accommodationIds,
                message.Year,
                message.OwnerID));

            // Holds the extra-cost definitions keyed by ID, for the owner-revenue filter below.
            // Several lines can share one definition, so DistinctBy is needed or ToDictionary
            // would throw on the repeated key.
            var costs = reservations
                .SelectMany(r => r.ReserveringRegel)
                .Where(r => r.Extrakosten.HasValue)
                .Select(rr => rr.ExtraKosten1)
                .DistinctBy(rr => rr.ID)
                .ToDictionary(k => k.ID);

            // The full accommodation entity is loaded only for its Naam.
            var accommodation1 =  _unitOfWork.Accommodatie.FindById(message.ObjectID);
            var reservationInfos = new List<OwnerReservationInfo>();
            var reservationIds = reservations.Select(r => r.ID).ToList();
            var reservationPlaceholders = new List<Garrofen.Business.Interfaces.Models.Reports.ReserveringPlaceholder>();
            // The placeholder service is optional; without it, ReservationInfo is null on every
            // entry.
            if (_createReserveringPlaceholders != null)
            {
                reservationPlaceholders = await _createReserveringPlaceholders.CreatePlaceholdersByIdsAsync(reservationIds, false, false, true, false, false);
            }
            foreach (var reservation in reservations)
            {
                // The owner's own bookings, and any status other than Reservering or Bevestiging,
                // get None. Otherwise approval is checked before decline, and ToConfirm is used
                // when neither is set.
                var bookingState = OwnerBookingState.None;

                if (reservation.KlantID == message.OwnerID || reservation.FactuurKlantID == message.OwnerID)
                {
                    bookingState = OwnerBookingState.None;
                }
                else if (reservation.Status == (int) ReserveringStatus.Reservering ||
                         reservation.Status == (int) ReserveringStatus.Bevestiging)
                {
                    if (reservation.ApprovedByOwnerAt != null)
                        bookingState = OwnerBookingState.Accepted;
                    else if (reservation.DeclinedByOwnerAt != null)
                        bookingState = OwnerBookingState.Declined;
                    else
                        bookingState = OwnerBookingState.ToConfirm;
                }
                else
                {
                    bookingState = OwnerBookingState.None;
                }

                // Each qualifying arrangement line gives its own entry, so a reservation with two
                // such lines for this accommodation appears twice. Lines hidden on print, lines
                // that are not arrangements, and lines for other accommodations are skipped.
                foreach (var reservationRule in reservation.ReserveringRegel)
                {
                    if (!reservationRule.Accommodatie.HasValue ||
                        reservationRule.HideOnPrint ||
                        reservationRule.RegelSoort != RegelSoort.Arrangement ||
                        reservationRule.Accommodatie.Value != message.ObjectID) continue;
                    
                    // Rent comes from this line's inclusive price. The guest's contact name is
                    // filled only when the owner account has NeedsPersonalData set; otherwise
                    // Guest is an empty string.
                    var reservationInfo = new OwnerReservationInfo
                    {
                        Id = reservation.ID,
                        Accommodation = accommodation1.Naam,
                        Arrival = reservation.Aankomstdatum,
                        Departure = reservation.Vertrekdatum,
                        Guest = ownerAuthInfo.NeedsPersonalData ? reservation.Klant.Contactpersoon : "",
                        Month = reservation.Aankomstdatum.Month,
                        Persons = reservation.AantalPersonen,
                        Rent = reservationRule.PrijsInclusief,
                        ResGuid = reservation.OnlineCheckinId.ToString(),
                        EigenBoeking =
                            reservation.KlantID == message.OwnerID || reservation.FactuurKlantID == message.OwnerID,
                        IsCancelled = reservation.Annuleringdatum.HasValue,
                        ReservationInfo =
                            reservationPlaceholders.Where(r => r.Id == reservation.ID).FirstOrDefault(),
                        OwnerBookingState = bookingState,
                        Email = reservation.Klant.Email
                    };

                    // Own bookings list every extra cost. Other bookings list only costs whose
                    // definition has OmzetVoorEigenaar. The lookup cannot miss, because costs was
                    // built from every line of every fetched reservation.
                    if (reservation.KlantID == message.OwnerID || reservation.FactuurKlantID == message.OwnerID)
                    {
                        reservationInfo.Costs.AddRange(reservation.ReserveringRegel
                            .Where(r => r.Extrakosten.HasValue)
                            .ToList()
                            .ConvertAll(c => new OwnerExtraCost
                            {
                                Amount = c.Aantal.GetValueOrDefault(),
                                Cost = c.Omschrijving
                            })
                        );
                    }
                    else
                    {
                        reservationInfo.Costs.AddRange(reservation.ReserveringRegel
                            .Where(r => r.Extrakosten.HasValue && costs[r.Extrakosten.Value].OmzetVoorEigenaar)
                            .ToList()
                            .ConvertAll(c => new OwnerExtraCost
                            {
                                Amount = c.Aantal.GetValueOrDefault(),
                                Cost = c.Omschrijving
                            })
                        );
                    }

                    reservationInfos.Add(reservationInfo);
                }
            }

            // Entries are ordered by the OwnerBookingState enum value ascending, and within one
            // state by arrival descending (r2 is compared with r1). Example: two ToConfirm entries
            // arriving in month 8 and month 6 come out with month 8 first.
            reservationInfos.Sort((r1, r2) =>
            {
                var statecompare = r1.OwnerBookingState.CompareTo(r2.OwnerBookingState);
                if (statecompare == 0) statecompare = r2.Arrival.CompareTo(r1.Arrival);
                return statecompare;
            });

            // The list is empty when no arrangement line matched, while ShowBookings stays true.
            response.Bookings = reservationInfos;

            return response;
        }
    }
}

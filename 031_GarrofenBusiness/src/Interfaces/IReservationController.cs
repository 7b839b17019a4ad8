/*
 * Defines the reservation operations of the business layer. They cover lookups for owners, groups,
 * parks, customers and online check-in, and preparing, submitting, cancelling and changing status.
 * They also cover payments, including CCV terminals, check-in and check-out, moving or swapping
 * accommodations, attachments and owner dashboard figures. Several operations come in
 * Task-returning and blocking pairs, such as ReservationsForCustomerAsync with
 * ReservationsForCustomer, and GetReservationProspect with GetReservationProspectSynced. A
 * reservation is addressed by internal id, by reservation number, by external number, or by a
 * resGuid, often with a resCheck value. The controller is IDisposable.
 */
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests.Reservations;
using Garrofen.Business.Requests;
using Garrofen.Data;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Gateways.Interfaces;
using Garrofen.Gateways.Interfaces.ChannelManagers;
using Garrofen.Lightspeed;
using Garrofen.Online.Models;
using Garrofen.OTA.Classes.Definitions;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Threading.Tasks;
using Garrofen.Api.Responses;
using Garrofen.Api.Services;
using ExtraDataForReservation = Garrofen.Business.Interfaces.Requests.Reservations.ExtraDataForReservation;
using Rateplan = Garrofen.Data.Models.Rateplan;
using Reservation = Garrofen.OTA.Classes.Definitions.Reservation;

namespace Garrofen.Business.Interfaces
{
    public interface IReservationController : IDisposable
    {
        /// <summary>
        /// ReservationsForOwner has three overloads: by accommodation ids and year for one owner,
        /// by openId with page and count, and by owner id alone.
        /// </summary>
        Task<List<Reservering>> ReservationsForOwner(IEnumerable<int> accommodationIds, int year, int ownerId);
        Task<List<Reservering>> ReservationsForOwner(string openId, int page, int count);
        Task<FetchReservationsForGroupResult> ReservationsForGroup(int groupId, int year);
        Task<FetchReservationsForGroupResult> ReservationsForPark(int year);
        Task<List<Reservering>> ReservationsForCustomerAsync(int customerId);
        List<Reservering> ReservationsForCustomer(int customerId);
        Task<IEnumerable<ReserveringenView>> GetReservationsByStatus(DateTime start, DateTime end, IEnumerable<ReservationStatus> status);
        /// <summary>
        /// Returns grouped views, an unnamed int? count and group counts. Only requireTotalCount is
        /// required; the search, filter, skip, take, order and group arguments all default to null.
        /// </summary>
        Task<(IEnumerable<ReserveringenGroupedView> ReserveringenGroupedViews, int?, List<Requests.GroupByCount> GroupByCounts)> GetReservations(bool requireTotalCount,
            string searchTerm = null,
            List<object> filterTerm = null,
            int? skip = null,
            int? take = null,
            IEnumerable<Helpers.OrderBy> orderBys = null,
            IEnumerable<Helpers.GroupBy> groupBys = null);
        Task<List<Reservering>> ReservationsForOwner(int ownerId);
        /// <summary>
        /// Takes a resGuid with its resCheck value; email defaults to an empty string.
        /// </summary>
        Task<ReserveringPlaceholder> GetReservationForOnlineCheckin(string resGuid, string resCheck, string email = "");
        Task<List<ReservationBaseInfo>> GetReservationsForOnlineCheckin(string email, string oid, string parkId);
        /// <summary>
        /// reservationNumber is nullable, so a caller can pass null and supply only
        /// externalReservationNumber.
        /// </summary>
        Task<Reservering> GetReservation(int? reservationNumber, string externalReservationNumber);
        Task<ReserveringPlaceholder> UpdateReservationForOnlineCheckinV2(string resGuid, string resCheck, ReserveringPlaceholder reservation, bool doSave, bool isV2);
        /// <summary>
        /// Returns the prospect as a six-item tuple of a Reservering and lists of ExtraKosten,
        /// DateTime, int, Rateplan and AccommodationWithPetCount; the Synced variant returns the
        /// same tuple without a Task.
        /// </summary>
        Task<Tuple<Reservering, List<ExtraKosten>, List<DateTime>, List<int>, List<Rateplan>, List<AccommodationWithPetCount>>> GetReservationProspect(GetReservationProspectRequest request);
        Tuple<Reservering, List<ExtraKosten>, List<DateTime>, List<int>, List<Rateplan>, List<AccommodationWithPetCount>> GetReservationProspectSynced(GetReservationProspectRequest request);
        Task<IEnumerable<ReserveringenGroupedView>> GetInboxReservations();
        Task<SubmitReservationResult> SubmitAtLeisureReservation(SubmitAtLeisureReservationRequest request);
        Task<SubmitReservationResult> SubmitReservation(SubmitReservationRequest request);
        SubmitReservationResult SubmitReservationForOwner(SubmitReservationForOwnerRequest request);
        Task<SubmitReservationResult> SendReservation(SendReservationRequest request);
        Task<bool> CancelReservation(CancelReservationRequest request);
        Task CheckTickets(List<Sale> transactions);
        MemoryStream GetPdfForReservation(int id);
        List<Reservering> CurrentReservationsAndArrivals(DateTime? lastSync);
        Task<List<DepartureData>> CurrentDepartures(DateTime? departureDate);
        Task<List<ReservationData>> CurrentArrivalsAndStays(DateTime? fromDate);
        
        Task<List<FindReservationResult>> FindReservation(string verifyValue, bool isNumber, bool isCashAccount);
        Task<int> ChargeReservation(string reservationNumber, HotelConcepts.Web.XmlPos.DataContracts.TicketDetail[] ticketDetails, string ticketnumber);
        /// <summary>
        /// fullReservation defaults to true for lookups both by id and by number.
        /// </summary>
        Task<Reservering> GetReservationById(int id, bool fullReservation = true);
        Task<Reservering> GetReservationByNumber(int number, bool fullReservation = true);
        Task<PaymentResult> StartPayment(string resGuid, int amount, string returnUrl, string beschrijving, string redirectId);
        Task<PaymentResult> ConfirmCreditCard(string paymentId);
        /// <summary>
        /// CompletePayment and QueueCompletePayment take the same parameters, with both flags
        /// defaulting to false.
        /// </summary>
        Task<PaymentResult> CompletePayment(string paymentId, bool isCcv = false, bool isCreditCardConfirmation = false);
        Task<PaymentResult> QueueCompletePayment(string paymentId, bool isCcv = false, bool isCreditCardConfirmation = false);
        Task<PaymentResult> CheckPayment(string resGuid, string redirectId);
        Task CCVTerminalWebhook(string id, int betaalwijze);
        Task<PaymentResultCCVTerminal> CCVTerminalReturn(string resGuid, string redirectId, string id);

        Task<PaymentResult> GetPaymentInfo(string paymentId);
        Reservering AddReserveringInternal(Reservering reserveringToAdd);
        void CheckInReservation(string reservationNumber, string pinPart);
        void CheckOutReservation(string emailhcontrol);
        void CleaningReady(string emailhcontrol);
        void ConfirmcodesRecieved(string emailhcontrol);
        Task<Reservation> BuildReservation(Reservation res, BuildReservationAction action, BuildReservationPayload payload, int executedBy);
        Task<ExtraDataForReservation> GetExtraDataForReservation(IEnumerable<Reservation> reservations);
        /// <summary>
        /// Returns the Reservering together with a sequence of other Reservering objects;
        /// undoCheckIn and forceCheckIn select the action, and userId is passed along.
        /// </summary>
        Task<Tuple<Reservering, IEnumerable<Reservering>>> CheckIn(int reservationId, bool undoCheckIn, bool forceCheckIn, int userId);
        Task<Reservering> CheckOut(int reservationId, bool undoCheckOut, int userId);
        Task SetColor(int reservationId, Color? color, int userId);
        Task SetFlag(int reservationId, int? flagId, int userId);
        /// <summary>
        /// Takes a nullable cancelRentPercentage and a CancellationPreviewDto, the type that
        /// GetCancellationPreview returns; that method needs a non-null percentage and an optional
        /// line index.
        /// </summary>
        Task ChangeStatus(int reservationId, ReserveringStatus status, decimal? cancelRentPercentage, CancellationPreviewDto preview, int userId);
        Task<CancellationPreviewDto> GetCancellationPreview(bool shouldRecalculatePreviouslyCancelled, int reservationId, decimal cancelRentPercentage, int? calculateLineIndex, CancellationPreviewDto preview);
        Task<IEnumerable<string>> GetMetaFieldValues(string searchTerm, MetaFieldType type);
        Task<bool>  AvutacValidateLicensePlateCheck(string  license_plate, string barrier);
        Task<List<Reservering>> GetNewReservations(int sinceInMinutes);
        Task<DateTime?> GetLastReservationChangeDate(string email, string userAuthId, string platformKey);
        Task<List<Attachment>> GetAttachments(string resGuid, string resCheck);
        Task<List<Attachment>> AddAttachment(string resGuid, string resCheck, string attachmentName, string file);
        Task<string> GetSasTokenForUpload(string resGuid, string resCheck, string fileName);
        int GetOustandingAmount(string resGuid);
        Task MoveReservationTo(int reservationId, int fromAccommodationId, int toAccommodationId, int userId);
        /// <summary>
        /// A swap needs both reservation ids and both accommodation ids; GetSwappableReservations
        /// lists candidate reservations for one reservation id.
        /// </summary>
        Task SwapAccommodations(int sourceReservationId, int targetReservationId, int sourceAccommodationId, int targetAccommodationId, int userId);
        Task<IEnumerable<ReserveringenView>> GetSwappableReservations(int reservationId);

        // Owner Dashboard
        Task<GetOwnerDashboardBookingsResponse> GetOwnerDashboardBookings(string email, string userAuthId, int year, int objectID);
        /// <summary>
        /// Takes nullable acceptedOn and declinedOn dates and a declineReason, and returns the same
        /// response type as GetOwnerDashboardBookings.
        /// </summary>
        Task<GetOwnerDashboardBookingsResponse> AcceptDeclineOwnerBooking(string email, string userAuthId, int year, int objectID, int reservationId, DateTime? acceptedOn, DateTime? declinedOn, string declineReason);
        /// <summary>
        /// Occupancy and revenue both accept extra group ids in alsoSelectGroups; only occupancy
        /// has the selectGroup flag.
        /// </summary>
        Task<GetOwnerDashboardOccupancyResponse> GetOwnerDashboardOccupancy(string email, string userAuthId, int year, int objectID, bool selectGroup, int[] alsoSelectGroups);
        Task<GetOwnerDashboardRevenueResponse> GetOwnerDashboardRevenue(string email, string userAuthId, int year, int objectID, int[] alsoSelectGroups);
        Task<PaymentResult> CheckPaymentState(string orderId);
        Task<bool> AddBetalingFromPaymentStatus(int reservationId, string orderId, string transactionReference, string gateway);
    }
}

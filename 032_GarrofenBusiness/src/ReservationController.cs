/*
 * Exposes reservation, check-in, payment, attachment and owner-dashboard operations as thin
 * methods that build or forward a request object and hand it to the injected dispatcher, returning
 * whatever the dispatcher produces. Beyond building requests, the code does little itself: it
 * short-circuits an empty id list, picks the first match, unpacks a tuple, and turns null group
 * arrays into empty lists. Many asynchronous methods have blocking twins that send the same
 * request through the dispatcher's synchronous call. The only shared state is the dispatcher. The
 * controller disposes it along with itself, so the controller cannot be used after Dispose.
 */
#region

using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Api.Responses;
using Garrofen.Api.Services;
using Garrofen.Business.Exceptions;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Business.Interfaces.Requests.Reservations;
using Garrofen.Business.Requests;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;
using Garrofen.Online.Models;
using Garrofen.OTA.Classes.Definitions;
using LinqKit;
using Rateplan = Garrofen.Data.Models.Rateplan;
using Reservation = Garrofen.OTA.Classes.Definitions.Reservation;
using GetAttachments = Garrofen.Business.Requests.GetAttachments;
using AddAttachment = Garrofen.Business.Requests.AddAttachment;
using GetSasTokenForUpload = Garrofen.Business.Requests.GetSasTokenForUpload;

#endregion

namespace Garrofen.Business
{
    /// <summary>
    /// Implements IReservationController by translating each call into a dispatcher request. It
    /// keeps no reservation data itself; every result comes from whatever handler the dispatcher
    /// routes the request to.
    /// </summary>
    public class ReservationController : BusinessController, IReservationController
    {
        /// <summary>
        /// Set once in the constructor and never replaced. Every method routes through it, so a
        /// null dispatcher makes every call fail except Dispose, which checks for null.
        /// </summary>
        private readonly IDispatcher _dispatcher;

        /// <summary>
        /// The dispatcher is stored as given with no null check, and from then on the controller
        /// manages its lifetime through Dispose.
        /// </summary>
        public ReservationController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }

        public override void Dispose()
        {
            // Disposing the controller also disposes the injected dispatcher, so a dispatcher
            // shared with other objects is disposed for them too. The null-conditional call lets
            // Dispose succeed even when construction received null.
            _dispatcher?.Dispose();
        }

        public Task<List<Reservering>> ReservationsForCustomerAsync(int customerId)
        {
            // Async twin of ReservationsForCustomer below. Both send a FindReservationsRequest
            // with only CustomerId set, so the request's other filters keep their defaults.
            return _dispatcher.DispatchWithResultAsync<List<Reservering>>(
                new FindReservationsRequest { CustomerId = customerId });
        }

        public List<Reservering> ReservationsForCustomer(int customerId)
        {
            // Blocks the calling thread until the dispatcher returns, using the same request shape
            // as the async version above.
            return _dispatcher.DispatchWithResult<List<Reservering>>(
                new FindReservationsRequest { CustomerId = customerId });
        }

        public Task<ReserveringPlaceholder> GetReservationForOnlineCheckin(string resGuid,
            string resCheck, string email = "")
        {
            // Email defaults to an empty string rather than null, so the handler receives a
            // non-null value when the caller omits it, unless a caller passes null explicitly.
            return _dispatcher.DispatchWithResultAsync<ReserveringPlaceholder>(new GetReservationForOnlineCheckinRequest
            { ResGuid = resGuid, ResCheck = resCheck, Email = email });
        }

        public Task<DateTime?> GetLastReservationChangeDate(string email, string userAuthId,
            string platformKey)
        {
            // The userAuthId parameter travels in the request's OpenId property. The result is a
            // nullable date, so callers must handle null.
            return _dispatcher.DispatchWithResultAsync<DateTime?>(new GetLastReservationChangeDate
            { Email = email, OpenId = userAuthId, PlatformKey = platformKey });
        }

        public Task<List<ReservationBaseInfo>> GetReservationsForOnlineCheckin(string email, string oid,
            string platformKey)
        {
            // Uses the same identity triple as GetLastReservationChangeDate: oid maps to OpenId,
            // and email and platformKey are passed unchanged.
            return _dispatcher.DispatchWithResultAsync<List<ReservationBaseInfo>>(new GetReservationsForOnlineCheckin
            { Email = email, OpenId = oid, PlatformKey = platformKey });
        }

        public Task<ReserveringPlaceholder> UpdateReservationForOnlineCheckinV2(string resGuid,
            string resCheck, ReserveringPlaceholder reservation, bool doSave, bool isV2)
        {
            // The doSave and isV2 flags are copied straight onto the request together with the
            // placeholder. Nothing in this method acts on either flag.
            return _dispatcher.DispatchWithResultAsync<ReserveringPlaceholder>(new
                UpdateReservationForOnlineCheckinRequestV2
                { ResGuid = resGuid, ResCheck = resCheck, Reservation = reservation, DoSave = doSave, IsV2 = isV2 });
        }

        public Task<Tuple<Reservering, List<ExtraKosten>, List<DateTime>, List<int>, List<Rateplan>,
            List<AccommodationWithPetCount>>> GetReservationProspect(
                GetReservationProspectRequest request)
        {
            // The caller-built request is forwarded unchanged. The six tuple items come back in
            // this order: reservation, extra costs, dates, integers, rate plans, and
            // accommodations with pet counts. They must be read positionally as Item1 to Item6.
            return _dispatcher.DispatchWithResultAsync<Tuple<Reservering, List<ExtraKosten>, List<DateTime
                >,
                List<int>, List<Rateplan>, List<AccommodationWithPetCount>>>(request);
        }

        public Tuple<Reservering, List<ExtraKosten>, List<DateTime>, List<int>, List<Rateplan>,
            List<AccommodationWithPetCount>> GetReservationProspectSynced(
                GetReservationProspectRequest request)
        {
            // Blocking twin of GetReservationProspect; it dispatches the same request object and
            // expects the same six-item tuple type.
            return _dispatcher.DispatchWithResult<Tuple<Reservering, List<ExtraKosten>, List<DateTime>,
                List<int>, List<Rateplan>, List<AccommodationWithPetCount>>>(request);
        }

        public Task<SubmitReservationResult> SubmitReservation(SubmitReservationRequest request)
        {
            // Pass-through: the request is dispatched exactly as the caller built it, and no
            // validation happens at this layer.
            return _dispatcher.DispatchWithResultAsync<SubmitReservationResult>(request);
        }

        public Task<List<Reservering>> ReservationsForOwner(int ownerId)
        {
            // This overload sets only Eigenaar to the owner id. The paged overload further down
            // sends the same request type keyed by OpenId instead.
            return _dispatcher.DispatchWithResultAsync<List<Reservering>>(
                new GetDocumentsForEigenaarRequest { Eigenaar = ownerId });
        }

        public MemoryStream GetPdfForReservation(int id)
        {
            // Synchronous. The controller keeps no reference to the returned MemoryStream, so
            // disposing it falls to the caller.
            return _dispatcher.DispatchWithResult<MemoryStream>(new GetPdfForReservation { ReservationId = id });
        }

        public async Task<List<Reservering>> ReservationsForOwner(IEnumerable<int> accommodationIds,
            int year, int ownerId)
        {
            // A null or empty id sequence returns a fresh empty list without touching the
            // dispatcher, so callers get Count 0 instead of null and no request is sent. For
            // example, an empty array with any year and owner returns immediately.
            if (accommodationIds == null || !accommodationIds.Any())
            {
                return new List<Reservering>();
            }

            // Ids, year and owner id are passed to the request constructor in that order, and the
            // awaited list is returned exactly as received.
            var result = await _dispatcher.DispatchWithResultAsync<List<Reservering>>(
                new FetchReservationsForOwnerRequest(accommodationIds, year, ownerId));

            return result;
        }

        public List<Reservering> CurrentReservationsAndArrivals(DateTime? lastSync)
        {
            // lastSync may be null and is passed to the request constructor unchanged. This call
            // blocks until the result arrives.
            return _dispatcher.DispatchWithResult<List<Reservering>>(
                new CurrentReservationsAndArrivalsRequest(lastSync));
        }

        public Task<FetchReservationsForGroupResult> ReservationsForGroup(int accommodationId, int year)
        {
            // Wraps the single accommodation id in a one-element array, so accommodation 12
            // becomes { 12 }, which the multi-id request constructor accepts.
            return _dispatcher.DispatchWithResultAsync<FetchReservationsForGroupResult>(
                new FetchReservationsForGroupRequest(new[] { accommodationId }, year));
        }

        public Task<FetchReservationsForGroupResult> ReservationsForPark(int year)
        {
            // Uses the request constructor that takes a bool instead of ids. Passing true is the
            // only difference from the per-accommodation query above.
            return _dispatcher.DispatchWithResultAsync<FetchReservationsForGroupResult>(
                new FetchReservationsForGroupRequest(true, year));
        }

        public Task<List<FindReservationResult>> FindReservation(string verifyValue, bool isNumber,
            bool isCashAccount)
        {
            // The two flags are passed to the constructor by position. Swapping isNumber and
            // isCashAccount at a call site would still compile but would change the search.
            return _dispatcher.DispatchWithResultAsync<List<FindReservationResult>>(
                new FindReservationRequest(verifyValue, isNumber, isCashAccount));
        }

        public Task<int> ChargeReservation(string reservationNumber,
            HotelConcepts.Web.XmlPos.DataContracts.TicketDetail[] ticketDetails, string ticketnumber)
        {
            // The ticket detail type comes from a fully qualified external namespace. The array
            // and ticket number are forwarded unchanged, and the integer result is whatever the
            // handler returns.
            return _dispatcher.DispatchWithResultAsync<int>(
                new ChargeReservationRequest(reservationNumber, ticketDetails, ticketnumber));
        }

        public Task<SubmitReservationResult> SendReservation(SendReservationRequest request)
        {
            // Returns the same result type as SubmitReservation but takes a
            // SendReservationRequest. Both forward the caller's request object untouched.
            return _dispatcher.DispatchWithResultAsync<SubmitReservationResult>(request);
        }

        public Task<bool> CancelReservation(CancelReservationRequest request)
        {
            // The boolean outcome comes from the handler; this method adds no checks before or
            // after dispatching.
            return _dispatcher.DispatchWithResultAsync<bool>(request);
        }

        public Task<List<DepartureData>> CurrentDepartures(DateTime? departureDate)
        {
            // The nullable date is assigned to a lower-case request property, and null is
            // forwarded as null.
            return _dispatcher.DispatchWithResultAsync<List<DepartureData>>(new GetCurrentDeparturesRequest
            { departureDate = departureDate });
        }

        public Task<IEnumerable<ReserveringenView>> GetReservationsByStatus(DateTime start, DateTime end,
            IEnumerable<ReservationStatus> reservationStatus)
        {
            // Start, end and the status collection are forwarded as given. The enumerable is not
            // materialized here, so a lazy sequence is evaluated wherever the handler iterates it.
            return _dispatcher.DispatchWithResultAsync<IEnumerable<ReserveringenView>>(
                new GetReservationsByStatusRequest { Start = start, End = end, Status = reservationStatus });
        }

        public Task<(IEnumerable<ReserveringenGroupedView> ReserveringenGroupedViews, int?, List<GroupByCount> GroupByCounts)>
            GetReservations(bool requireTotalCount, string searchTerm = null, List<object> filterTerm = null,
                int? skip = null, int? take = null, IEnumerable<OrderBy> orderBys = null,
                IEnumerable<GroupBy> groupBys = null)
        {
            // The dispatched tuple names its items ViewItem, TotalCount and Summary, while the
            // declared return type names them differently and leaves the count unnamed. Tuple
            // element names do not change the runtime type, so the value passes straight through
            // and the count is read as Item2. Every optional argument defaults to null, and
            // requireTotalCount is the only one a caller must supply.
            return _dispatcher.DispatchWithResultAsync<(IEnumerable<ReserveringenGroupedView> ViewItem, int? TotalCount
                , List<GroupByCount> Summary )>(new
                    GetReservationsRequest
                    {
                        SearchTerm = searchTerm,
                        Skip = skip,
                        Take = take,
                        OrderBys = orderBys,
                        FilterTerm = filterTerm,
                        RequireTotalCount = requireTotalCount,
                        GroupBys = groupBys
                    });
        }

        public Task<List<Reservering>> GetNewReservations(int sinceInMinutes)
        {
            // The minutes value goes to the request constructor untouched; for example, 30 is sent
            // as 30.
            return _dispatcher.DispatchWithResultAsync<List<Reservering>>(new NewReservationsRequest(sinceInMinutes));
        }

        public SubmitReservationResult SubmitReservationForOwner(SubmitReservationForOwnerRequest request)
        {
            // Synchronous, unlike SubmitReservation, so the caller is blocked for the whole
            // handler run.
            return _dispatcher.DispatchWithResult<SubmitReservationResult>(request);
        }

        public Task<Reservering> GetReservationById(int id, bool fullReservation = true)
        {
            // Uses the same request type as GetReservationByNumber but fills only Id, leaving
            // Number at its default. fullReservation defaults to true.
            return _dispatcher.DispatchWithResultAsync<Reservering>(new GetReservationRequest
            {
                Id = id,
                FullReservation = fullReservation
            });
        }

        public Task<Reservering> GetReservationByNumber(int number, bool fullReservation = true)
        {
            // Only Number is set here, so the handler tells the two lookups apart by which field
            // is filled.
            return _dispatcher.DispatchWithResultAsync<Reservering>(new GetReservationRequest
            {
                Number = number,
                FullReservation = fullReservation
            });
        }

        public Reservering AddReserveringInternal(Reservering reserveringToAdd)
        {
            // Wraps the entity in an AddReservationRequest and blocks until the handler returns a
            // Reservering.
            return _dispatcher.DispatchWithResult<Reservering>(new AddReservationRequest { Reservering = reserveringToAdd });
        }

        public Task<List<ReservationData>> CurrentArrivalsAndStays(DateTime? fromDate)
        {
            // fromDate may be null and is forwarded unchanged to the request.
            return _dispatcher.DispatchWithResultAsync<List<ReservationData>>(new
                GetCurrentArrivalsAndStaysRequest { FromDate = fromDate });
        }

        public Task<PaymentResult> StartPayment(string resGuid, int amount, string returnUrl,
            string description, string redirectId)
        {
            // Amount is an int, so the caller must supply it as a whole number. The string
            // arguments are copied onto the request verbatim.
            return _dispatcher.DispatchWithResultAsync<PaymentResult>(new StartPaymentRequest
            {
                ResGuid = resGuid,
                Amount = amount,
                ReturnUrl = returnUrl,
                Description = description,
                RedirectId = redirectId
            });
        }

        public Task<PaymentResult> ConfirmCreditCard(string paymentId)
        {
            // Carries only the payment id; everything else about the confirmation is left to the
            // handler.
            return _dispatcher.DispatchWithResultAsync<PaymentResult>(new ConfirmCreditCardRequest
            {
                PaymentId = paymentId
            });
        }

        public Task<PaymentResult> CompletePayment(string paymentId, bool isCcv = false,
            bool isCreditCardConfirmation = false)
        {
            // QueueMessage is left at its default here, which is the only difference from
            // QueueCompletePayment below. Both optional flags default to false.
            return _dispatcher.DispatchWithResultAsync<PaymentResult>(new CompletePaymentRequest
            {
                PaymentId = paymentId,
                IsCcv = isCcv,
                IsCreditCardConfirmation = isCreditCardConfirmation
            });
        }

        public Task<PaymentResult> QueueCompletePayment(string paymentId, bool isCcv = false,
            bool isCreditCardConfirmation = false)
        {
            // Identical to CompletePayment except that QueueMessage is set to true. A field added
            // to one of the two initializers must also be added to the other, or the methods drift
            // apart.
            return _dispatcher.DispatchWithResultAsync<PaymentResult>(new CompletePaymentRequest
            {
                PaymentId = paymentId,
                IsCcv = isCcv,
                IsCreditCardConfirmation = isCreditCardConfirmation,
                QueueMessage = true
            });
        }

        public Task<PaymentResult> CheckPayment(string resGuid, string redirectId)
        {
            // redirectId is stored as CheckRedirectId, while the payment start and terminal
            // requests name the same kind of value RedirectId.
            return _dispatcher.DispatchWithResultAsync<PaymentResult>(new CheckPaymentRequest
            { ResGuid = resGuid, CheckRedirectId = redirectId });
        }

        public Task<PaymentResult> GetPaymentInfo(string paymentId)
        {
            // Called directly and also through CheckPaymentState, so a change here also affects
            // AddBetalingFromPaymentStatus.
            return _dispatcher.DispatchWithResultAsync<PaymentResult>(new GetPaymentInfoRequest
            { Id = paymentId });
        }

        public Task<SubmitReservationResult> SubmitAtLeisureReservation(SubmitAtLeisureReservationRequest request)
        {
            // Another pass-through submit that shares SubmitReservationResult with
            // SubmitReservation and SendReservation.
            return _dispatcher.DispatchWithResultAsync<SubmitReservationResult>(request);
        }

        public async Task<Reservering> GetReservation(int? reservationNumber, string externalReservationNumber)
        {
            // Both lookup keys go into one FindReservationsRequest. Either may be null, and how
            // they combine is up to the handler.
            var reservations = await _dispatcher.DispatchWithResultAsync<List<Reservering>>(
                new FindReservationsRequest { ReservationNumber = reservationNumber, ExternalReservationNumber = externalReservationNumber });

            // Only the first match is returned and any others are dropped. An empty list yields
            // null, so callers must check for it.
            return reservations.FirstOrDefault();
        }

        public void CheckInReservation(string reservationNumber, string pinPart)
        {
            // The synchronous Dispatch returns nothing, so success is signalled only by the
            // absence of an exception.
            _dispatcher.Dispatch<CheckinReservationRequest>(new CheckinReservationRequest
            {
                ReservationNumber = reservationNumber,
                PinPart = pinPart
            });
        }

        public void CheckOutReservation(string emailhcontrol)
        {
            // Follows the same void dispatch pattern as CheckInReservation, keyed by the single
            // emailhcontrol value.
            _dispatcher.Dispatch<CheckoutReservationRequest>(new CheckoutReservationRequest
            {
                Emailhcontrol = emailhcontrol
            });
        }

        public void CleaningReady(string emailhcontrol)
        {
            // Sends one emailhcontrol value, and nothing comes back to the caller.
            _dispatcher.Dispatch<CleaningReadyRequest>(new CleaningReadyRequest
            {
                Emailhcontrol = emailhcontrol
            });
        }

        public void ConfirmcodesRecieved(string emailhcontrol)
        {
            // Same shape as CleaningReady and CheckOutReservation; only the request type differs.
            _dispatcher.Dispatch<ConfirmcodesRecievedRequest>(new ConfirmcodesRecievedRequest
            {
                Emailhcontrol = emailhcontrol
            });
        }

        public Task<Tuple<Reservering, IEnumerable<Reservering>>> CheckIn(int reservationId, bool undoCheckIn,
            bool forceCheckIn, int userId)
        {
            // Returns the handler's pair: the reservation itself and an enumerable of further
            // reservations. UndoCheckOut stays false because it is not set here.
            return _dispatcher.DispatchWithResultAsync<Tuple<Reservering, IEnumerable<Reservering>>>(
                new CheckInCheckOutReservationRequest()
                {
                    ReservationId = reservationId,
                    UndoCheckIn = undoCheckIn,
                    ForceCheckIn = forceCheckIn,
                    UserId = userId
                });
        }

        public async Task<Reservering> CheckOut(int reservationId, bool undoCheckOut, int userId)
        {
            // Reuses the check-in request type, setting UndoCheckOut and leaving UndoCheckIn and
            // ForceCheckIn at their defaults, so one handler serves both directions.
            var result = await _dispatcher.DispatchWithResultAsync<Tuple<Reservering, IEnumerable<Reservering>>>(
                new CheckInCheckOutReservationRequest()
                {
                    ReservationId = reservationId,
                    UndoCheckOut = undoCheckOut,
                    UserId = userId
                });

            // Only Item1 is kept and the reservations in Item2 are discarded, unlike CheckIn,
            // which returns both.
            return result.Item1;
        }

        public Task SetColor(int reservationId, Color? color, int userId)
        {
            // A null color is forwarded as null. The returned Task completes when the dispatcher
            // finishes and carries no value.
            return _dispatcher.DispatchAsync<SetReservationColorRequest>(new SetReservationColorRequest
            {
                ReservationId = reservationId,
                Color = color,
                UserId = userId
            });
        }

        public Task SetFlag(int reservationId, int? flagId, int userId)
        {
            // flagId is nullable and passed unchanged, so null reaches the handler as null.
            return _dispatcher.DispatchAsync<SetReservationFlagRequest>(new SetReservationFlagRequest
            {
                ReservationId = reservationId,
                FlagId = flagId,
                UserId = userId
            });
        }

        public Task ChangeStatus(int reservationId, ReserveringStatus status, decimal? cancelRentPercentage,
            CancellationPreviewDto preview, int userId)
        {
            // The percentage and the preview are both nullable and are forwarded with the new
            // status. A preview obtained from GetCancellationPreview can be passed back through
            // here.
            return _dispatcher.DispatchAsync<ChangeReservationStatusRequest>(new ChangeReservationStatusRequest
            {
                ReservationId = reservationId,
                Status = status,
                CancelRentPercentage = cancelRentPercentage,
                Preview = preview,
                UserId = userId
            });
        }

        /// <summary>
        /// Reservation here is the OTA definitions type from the using alias, not the Reservering
        /// data model. The action and payload types are fully qualified so that those in the
        /// reservations requests namespace are used.
        /// </summary>
        public Task<Reservation> BuildReservation(Reservation res, Interfaces.Requests.Reservations.BuildReservationAction action,
            Interfaces.Requests.Reservations.BuildReservationPayload payload, int userId)
        {
            return _dispatcher.DispatchWithResultAsync<Reservation>(new Interfaces.Requests.Reservations.BuildReservationRequest
            {
                Reservation = res,
                Action = action,
                Payload = payload,
                UserId = userId
            });
        }

        public Task CCVTerminalWebhook(string id, int betaalwijze)
        {
            // Dispatches expecting a PaymentResultCCVTerminal, but the signature returns a plain
            // Task, so callers cannot see that result. IsWebhook true marks this path, and
            // betaalwijze is forwarded as Betaalwijze.
            return _dispatcher.DispatchWithResultAsync<PaymentResultCCVTerminal>(new CCVTerminalRequest()
            {
                IsWebhook = true,
                Id = id,
                Betaalwijze = betaalwijze
            });
        }

        public Task<PaymentResultCCVTerminal> CCVTerminalReturn(string resGuid, string redirectId, string id)
        {
            // Uses the same request type as the webhook, with IsWebhook false and the reservation
            // guid and redirect id added; here the result is returned to the caller.
            return _dispatcher.DispatchWithResultAsync<PaymentResultCCVTerminal>(new CCVTerminalRequest()
            {
                IsWebhook = false,
                Id = id,
                RedirectId = redirectId,
                ResGuid = resGuid
            });
        }

        public Task<ExtraDataForReservation> GetExtraDataForReservation(IEnumerable<Reservation> reservations)
        {
            // Takes OTA Reservation objects, the same alias BuildReservation uses, and forwards
            // the sequence without enumerating it.
            return _dispatcher.DispatchWithResultAsync<ExtraDataForReservation>(
                new GetExtraDataForReservationRequest { Reservations = reservations });
        }

        public Task<CancellationPreviewDto> GetCancellationPreview(bool shouldRecalculatePreviouslyCancelled,
            int reservationId,
            decimal cancelRentPercentage, int? calculateLineIndex, CancellationPreviewDto preview)
        {
            // calculateLineIndex may be null. The caller's earlier preview travels back in
            // Preview, and the returned preview has the type that ChangeStatus accepts.
            return _dispatcher.DispatchWithResultAsync<CancellationPreviewDto>(new GetCancellationPreviewRequest()
            {
                ShouldRecalculatePreviouslyCancelled = shouldRecalculatePreviouslyCancelled,
                ReservationId = reservationId,
                CancelRentPercentage = cancelRentPercentage,
                CalculateLineIndex = calculateLineIndex,
                Preview = preview
            });
        }

        public Task<IEnumerable<string>> GetMetaFieldValues(string searchTerm, MetaFieldType type)
        {
            // Search term and field type are forwarded as given, and the result is a plain
            // sequence of strings.
            return _dispatcher.DispatchWithResultAsync<IEnumerable<string>>(
                new GetMetaFieldValuesRequest { SearchTerm = searchTerm, Type = type });
        }

        public Task<bool> AvutacValidateLicensePlateCheck(string license_plate, string barrier)
        {
            // Each parameter maps one to one onto the request property with the same snake_case
            // name.
            return _dispatcher.DispatchWithResultAsync<bool>(new AvutacValidateLicensePlateRequest
            {
                license_plate = license_plate,
                barrier = barrier
            });
        }

        public Task CheckTickets(List<Garrofen.Lightspeed.Sale> transactions)
        {
            // The Lightspeed sales list becomes the Sales property of the request. The type is
            // qualified with Requests to pick the one in that namespace.
            return _dispatcher.DispatchAsync(new Requests.CheckLightspeedSales
            {
                Sales = transactions
            });
        }

        /// <summary>
        /// Gets the list of attachments for the specified reservation.
        /// </summary>
        /// <param name="resGuid">The res unique identifier.</param>
        /// <param name="resCheck">The res check.</param>
        /// <returns></returns>
        public Task<List<Garrofen.Api.Services.Attachment>> GetAttachments(string resGuid, string resCheck)
        {
            // In a new expression the name is looked up as a type, so GetAttachments resolves to
            // the aliased request class rather than to this method, and no recursion occurs.
            return _dispatcher.DispatchWithResultAsync<List<Garrofen.Api.Services.Attachment>>(
                new GetAttachments { ResGuid = resGuid, ResCheck = resCheck });
        }

        public Task<List<Garrofen.Api.Services.Attachment>> AddAttachment(string resGuid, string resCheck,
            string attachmentName, string file)
        {
            // As with GetAttachments, the new expression resolves to the aliased request type. The
            // file content arrives as a string and is forwarded with its name and the reservation
            // key pair.
            return _dispatcher.DispatchWithResultAsync<List<Garrofen.Api.Services.Attachment>>(
                new AddAttachment
                {
                    ResGuid = resGuid, ResCheck = resCheck, AttachmentName = attachmentName,
                    File = file
                });
        }

        /// <summary>
        /// Gets the SAS token that gives the client the ability to upload a file to Azure directly.
        /// </summary>
        /// <param name="resGuid">The res unique identifier.</param>
        /// <param name="resCheck">The res check.</param>
        /// <param name="fileName">Name of the file.</param>
        /// <returns></returns>
        public Task<string> GetSasTokenForUpload(string resGuid, string resCheck, string fileName)
        {
            // Returns the token as a plain string. Like the attachment calls, it identifies the
            // reservation by the guid and check pair.
            return _dispatcher.DispatchWithResultAsync<string>(
                new GetSasTokenForUpload
                {
                    ResGuid = resGuid,
                    ResCheck = resCheck,
                    FileName = fileName
                });
        }

        public Task<IEnumerable<ReserveringenGroupedView>> GetInboxReservations()
        {
            // Takes no parameters and sends an empty request, so all selection happens in the
            // handler.
            return _dispatcher.DispatchWithResultAsync<IEnumerable<ReserveringenGroupedView>>(
                new GetInboxReservationsRequest());
        }

        public int GetOustandingAmount(string resGuid)
        {
            // Synchronous, returning an int. The guid is assigned to a lower-case request
            // property.
            return _dispatcher.DispatchWithResult<int>(new GetOustandingAmount { resGuid= resGuid });
        }

        public Task MoveReservationTo(int reservationId, int fromAccommodationId, int toAccommodationId, int userId)
        {
            // Uses the non-generic DispatchAsync overload, so the request type is inferred from
            // the argument.
            return _dispatcher.DispatchAsync(new MoveReservationToRequest
            {
                ReservationId = reservationId,
                FromAccommodationId = fromAccommodationId,
                ToAccommodationId = toAccommodationId,
                UserId = userId
            });
        }

        public Task SwapAccommodations(int sourceReservationId, int targetReservationId, int sourceAccommodationId,
            int targetAccommodationId, int userId)
        {
            // Five values identify both reservations, both accommodations and the user, and all
            // are forwarded without comparing the two sides here.
            return _dispatcher.DispatchAsync(new SwapAccommodationsRequest
            {
                SourceReservationId = sourceReservationId,
                TargetReservationId = targetReservationId,
                SourceAccommodationId = sourceAccommodationId,
                TargetAccommodationId = targetAccommodationId,
                UserId = userId
            });
        }

        public Task<IEnumerable<ReserveringenView>> GetSwappableReservations(int reservationId)
        {
            // Only the starting reservation id is sent, and the handler chooses the candidates
            // that can later go to SwapAccommodations.
            return _dispatcher.DispatchWithResultAsync<IEnumerable<ReserveringenView>>(
                new GetSwappableReservationsRequest
                {
                    ReservationId = reservationId
                });
        }

        public Task<GetOwnerDashboardBookingsResponse> AcceptDeclineOwnerBooking(string email, string userAuthId,
            int year, int objectID, int reservationId, DateTime? acceptedOn, DateTime? declinedOn, string declineReason)
        {
            // Sends the same request type as GetOwnerDashboardBookings but also fills
            // ProcessReservationId and the accept and decline fields. The two calls differ only in
            // these extra fields.
            return _dispatcher.DispatchWithResultAsync<GetOwnerDashboardBookingsResponse>(
                new GetOwnerDashboardBookingsRequest
                {
                    Email = email,
                    UserAuthId = userAuthId,
                    Year = year,
                    ObjectID = objectID,
                    ProcessReservationId = reservationId,
                    AcceptedDate = acceptedOn,
                    DeclinedDate = declinedOn,
                    DeclinedReason = declineReason
                });
        }

        public Task<GetOwnerDashboardBookingsResponse> GetOwnerDashboardBookings(string email, string userAuthId,
            int year, int objectID)
        {
            // Sends the owner identity, year and object id, and leaves ProcessReservationId and
            // the decision fields at their defaults.
            return _dispatcher.DispatchWithResultAsync<GetOwnerDashboardBookingsResponse>(
                new GetOwnerDashboardBookingsRequest
                {
                    Email = email,
                    UserAuthId = userAuthId,
                    Year = year,
                    ObjectID = objectID
                });
        }

        public Task<GetOwnerDashboardRevenueResponse> GetOwnerDashboardRevenue(string email, string userAuthId,
            int year, int objectID, int[] alsoSelectGroups)
        {
            // A null group array becomes an empty list, and a non-null one is copied into a new
            // list. The handler never sees null, and later writes to the caller's array do not
            // reach the request. For example, { 3, 5 } becomes a list holding 3 and 5.
            return _dispatcher.DispatchWithResultAsync<GetOwnerDashboardRevenueResponse>(
                new GetOwnerDashboardRevenueRequest
                {
                    Email = email,
                    UserAuthId = userAuthId,
                    Year = year,
                    ObjectID = objectID,
                    AlsoSelectGroups = alsoSelectGroups == null ? new List<int>() : new List<int>(alsoSelectGroups)
                });
        }

        public Task<GetOwnerDashboardOccupancyResponse> GetOwnerDashboardOccupancy(string email, string userAuthId,
            int year, int objectID, bool selectGroup, int[] alsoSelectGroups)
        {
            // Applies the same null-to-empty-list conversion as the revenue request and also
            // passes the selectGroup flag.
            return _dispatcher.DispatchWithResultAsync<GetOwnerDashboardOccupancyResponse>(
                new GetOwnerDashboardOccupancyRequest
                {
                    Email = email,
                    UserAuthId = userAuthId,
                    Year = year,
                    ObjectID = objectID,
                    SelectGroup = selectGroup,
                    AlsoSelectGroups = alsoSelectGroups == null ? new List<int>() : new List<int>(alsoSelectGroups)
                });
        }

        public Task<List<Reservering>> ReservationsForOwner(string openId, int page, int count)
        {
            // Paged overload: page and count are forwarded, and the owner is identified by OpenId
            // rather than by Eigenaar as in the int overload.
            return _dispatcher.DispatchWithResultAsync<List<Reservering>>(
                new GetDocumentsForEigenaarRequest { OpenId = openId, Page = page, Count = count });
        }

        /// <summary>
        /// Plain alias of GetPaymentInfo, with orderId used as the payment id.
        /// </summary>
        public Task<PaymentResult> CheckPaymentState(string orderId) => GetPaymentInfo(orderId);

        /// <summary>
        /// Books a paid order on its reservation once: the payment's reference is the order id, so a
        /// second call for the same order adds nothing.
        /// </summary>
        public async Task<bool> AddBetalingFromPaymentStatus(int reservationId, string orderId, string transactionReference, string gateway)
        {
            // The payment info is fetched first because the amount and pay date come from it, not
            // from the caller.
            var info = await CheckPaymentState(orderId);
            // This second step uses the blocking DispatchWithResult, so after the await it holds
            // the continuation thread until the handler returns. The request also sets
            // CheckExisting to true.
            return _dispatcher.DispatchWithResult<bool>(new AddPaymentRequest { ReservationId = reservationId, Amount = info.Amount, PayDate = info.DatePayed, Description = orderId, CheckExisting = true });
        }
    }
}

/*
 * Starts a payment with a stored card token for an existing payment record and saves the
 * provider's answer. Handle finds the payment status by PaymentId and loads its reservation with
 * the customer's language, the customer's country and the payment statuses. It sets the thread
 * culture from the reservation's country, then builds an order id and a webhook URL and a return
 * URL that carry the account name. These go to CcvPaymentProvider with the stored vault token and
 * amount. A status object built from the result is passed to Update and committed. A missing
 * payment status or reservation returns null, and a missing account throws.
 */
using System;
using System.Data.Entity;
using System.Globalization;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using Garrofen.Business.Controllers;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Dto.Resources;
using Garrofen.Gateways.Interfaces.Account;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using Garrofen.Shared;

namespace Garrofen.Business.Handlers
{
    public class ConfirmCreditCardRequestHandler : IHandleAsync<ConfirmCreditCardRequest, PaymentResult>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ICreatePaymentProvider _paymentCreator;
        private readonly ISettingsController _settingsController;
        private readonly IAccountGateway _accountGateway;
        private readonly ILog _log;

        public ConfirmCreditCardRequestHandler(IUnitOfWork unitOfWork
            , ICreatePaymentProvider paymentCreator
            , ISettingsController settingsController
            , IAccountGateway accountGateway)
        {
            _unitOfWork = unitOfWork;
            _paymentCreator = paymentCreator;
            _settingsController = settingsController;
            _accountGateway = accountGateway;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task<PaymentResult> Handle(ConfirmCreditCardRequest message)
        {
            _log.Info($"{nameof(ConfirmCreditCardRequestHandler)}", message);

            var settings = _settingsController.GetSettings();

            var ccvPaymentProvider = new CcvPaymentProvider();

            // SingleOrDefaultAsync throws if more than one status row shares the PaymentId. The
            // row is read untracked and is only used to copy values into a new object.
            var paymentStatus = await _unitOfWork.ReserveringPaymentStatus.AsNoTracking().SingleOrDefaultAsync(x =>
                x.PaymentId == message.PaymentId);

            // A missing payment record gives null rather than an exception, so callers must handle
            // a null PaymentResult.
            if (paymentStatus == null)
                return null;

            var reservation = await _unitOfWork.Reservering.IncludeOptimized(x => x.Klant.Taal1)
                .IncludeOptimized(x => x.Klant.Land1)
                .IncludeOptimized(r => r.PaymentStatusses).FirstOrDefaultAsync(r =>
                r.ID == paymentStatus.ReservationId);

            if (reservation == null)
                return null;

            // This must run before ResourceStrings.Reservation is read for the order id below, so
            // the thread culture is already set.
            SetLocaleToReservationCountry(reservation);

            // For example, settings name "Park" and reservation number 1234 give "Park - "
            // followed by the Reservation text and then 1234.
            var orderId = $"{settings.Naam} - {ResourceStrings.Reservation} {reservation.Reserveringnummer}";

            var taal = reservation.Klant.Taal1;
            var taalcode = GetTaalCode(taal);

            // This takes the first account whose Database equals the unit of work's database name.
            // Its Name becomes a path segment in both URLs.
            var account = _accountGateway.GetAccounts().Where(x => x.Database == _unitOfWork.DatabaseName).FirstOrDefault();

            if (account == null)
                throw new InvalidOperationException("Account not found based on databasename");

            // The tick count of the current UTC time is both the last segment of the return URL
            // and the RedirectId stored on the new status.
            var ticks = DateTime.UtcNow.Ticks.ToString();
            var webhookUrl = $"https://bookings.example/api/CompletePayment/{account.Name}/CcvCreditCardConfirmation";
            var returnUrl =
                $"https://web.bookings.example/{account.Name}/{taalcode}/CompletePayment/{reservation.OnlineCheckinId}/{ticks}";

            // Amount.Value throws InvalidOperationException if the stored amount is null.
            var result = ccvPaymentProvider.StartPaymentWithTokenizedCreditCard(
                settings.CcvApiKey
                , paymentStatus.VaultToken
                , paymentStatus.Amount.Value
                , orderId
                , returnUrl
                , webhookUrl
                , GetCcvLanguage(taal)
                , false);

            // A provider error is only logged. The status is still saved and the result is still
            // returned.
            if(!result.PaymentError.IsNullOrEmptyOrWhiteSpace())
                _log.Error($"PaymentProvider error - StartPaymentWithTokenizedCreditCard failed for Database {_unitOfWork.DatabaseName}, PaymentID {result.PaymentID}, Method {result.Method}, error: {result.PaymentError}");

            // ReservationId and VaultToken come from the old record. PaymentId, Amount, the flags
            // and the URLs come from this attempt, so PaymentId may differ from the one requested.
            var updated = new ReserveringPaymentStatus()
            {
                PaymentId = result.PaymentID,
                RedirectId = ticks,
                Success = result.Success,
                Pending = result.Pending,
                ReservationId = reservation.ID,
                VaultToken = paymentStatus.VaultToken,
                Amount = result.Amount,
                PaymentError = result.PaymentError,
                PaymentUrl = result.PaymentUrl,
                WebhookUrl = webhookUrl,
                ReturnUrl = returnUrl
            };

            _unitOfWork.ReserveringPaymentStatus.Update(updated);
            _unitOfWork.CommitWithoutDateTime();

            return result;
        }

        /// <summary>
        /// This gives the language segment of the return URL. Only nl, en and de pass through; any
        /// other code, such as fr, falls back to nl.
        /// </summary>
        private string GetTaalCode(Taal taal)
        {
            if (taal.Code == "nl" || taal.Code == "en" || taal.Code == "de")
                return taal.Code;
            else
                return "nl";
        }
        /// <summary>
        /// nl, de and fr map to their own provider language, and every other code, en included,
        /// becomes English. So fr gives French here but nl in GetTaalCode.
        /// </summary>
        private CcvLanguage GetCcvLanguage(Taal taal)
        {
            switch (taal.Code)
            {
                case "nl":
                    return CcvLanguage.Dutch;
                case "de":
                    return CcvLanguage.German;
                case "fr":
                    return CcvLanguage.French;
                default:
                    return CcvLanguage.English;
            }
        }
        /// <summary>
        /// The chosen country's two-letter code becomes a CultureInfo with "€" as its currency
        /// symbol, set as both culture and UI culture of the current thread. For example, "de"
        /// gives the de culture with the euro sign.
        /// </summary>
        public void SetLocaleToReservationCountry(Reservering reservation)
        {
            var countryTwoLetterIsoCode = "";

            // An option reservation uses the customer's country. Any other status uses the invoice
            // customer's country, or the customer's country when there is no invoice customer.
            if (reservation.Status == (short)ReserveringStatus.Optie)
                countryTwoLetterIsoCode = _unitOfWork.Land.FindWhere(l => l.ID == reservation.Klant.Land)
                    .Select(l => l.LandcodeTweeLetterig).FirstOrDefault();
            else
            {
                var countryId = (reservation.FactuurKlant ?? reservation.Klant).Land;
                countryTwoLetterIsoCode = _unitOfWork.Land.FindWhere(l => l.ID == countryId)
                    .Select(l => l.LandcodeTweeLetterig).FirstOrDefault();
            }
            try
            {
                if (!string.IsNullOrWhiteSpace(countryTwoLetterIsoCode))
                {
                    var culture = new CultureInfo(countryTwoLetterIsoCode);
                    var format = culture.NumberFormat;
                    format.CurrencySymbol = "€";
                    culture.NumberFormat = format;
                    Thread.CurrentThread.CurrentCulture = culture;
                    Thread.CurrentThread.CurrentUICulture = culture;
                }
                else
                {
                    // An empty or missing country code falls back to nl.
                    Thread.CurrentThread.CurrentCulture = new CultureInfo("nl");
                    Thread.CurrentThread.CurrentUICulture = new CultureInfo("nl");
                }
            }
            catch
            {
                // Any exception while building or applying the culture, such as an unknown code,
                // gets the same nl fallback.
                Thread.CurrentThread.CurrentCulture = new CultureInfo("nl");
                Thread.CurrentThread.CurrentUICulture = new CultureInfo("nl");
            }
        }
    }
}

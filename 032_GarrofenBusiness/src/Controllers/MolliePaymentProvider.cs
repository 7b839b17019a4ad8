/*
 * Connects the application's IPaymentProvider contract to the Mollie API: it creates payments and
 * refunds, reads back their state, and turns each Mollie response into a PaymentResult. Every
 * public call builds a new client from the access code it is given, so the class keeps no
 * per-merchant state and the logger is its only field. Amounts go out as whole cents written as a
 * dotted decimal string, and come back as strings that StringToDecimal turns into decimals. Status
 * strings set Success ("paid" or "refunded") and Pending ("pending"), and any other status leaves
 * both false.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Data.Models;
using Mollie.Api.Client;
using Mollie.Api.Models.List;
using Mollie.Api.Models.Payment.Request;
using Mollie.Api.Models.Payment.Response;
using Mollie.Api.Models.Refund;
using ServiceStack.Logging;
using System;
using System.Globalization;
using System.Linq;
using System.Net;
using System.Threading.Tasks;

namespace Garrofen.Business.Controllers
{
    public class MolliePaymentProvider : IPaymentProvider
	{
		#region PROPERTIES

		private readonly ILog _log;

		#endregion PROPERTIES

		/// <summary>
		/// Initializes a new instance
		/// </summary>
		public MolliePaymentProvider()
		{
			_log = LogManager.GetLogger(GetType());
		}

		#region "Public functions"

		public async Task<PaymentResult> GetPaymentInfo(string accessCode, string paymentId)
		{
			// SecurityProtocol is a process-wide static, so setting it here also affects every
			// later connection the process opens.
			ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;

            // An id with the "re_" prefix is read as a refund and looked up through the refund
            // client instead of the payment client.
            if (paymentId.StartsWith("re_"))
            {
                var refundClient = new RefundClient(accessCode); 
                _log.Info("Getting PaymentInfo with paymentId " + paymentId);
                ListResponse<RefundResponse> list = await refundClient.GetRefundListAsync(paymentId, 1, false);

                // Only the first item of the returned list is used.
                var refund = list.Items.FirstOrDefault();
                _log.Info("GetPaymentInfo:", refund);
                return new PaymentResult
                {
                    PaymentID = refund.Id,
                    Success = refund.Status == "refunded",
                    Pending = refund.Status == "pending",
                    DatePayed = refund.CreatedAt ?? default,
                    Amount = -StringToDecimal(refund.Amount.Value),
                    Method = "Refund"
                };
            }
			var client = new PaymentClient(accessCode);

			_log.Info("Getting PaymentInfo with paymentId " + paymentId);
			PaymentResponse payment = await client.GetPaymentAsync(paymentId, false, false, false);
			_log.Info("GetPaymentInfo:", payment);
			var paymentResult = new PaymentResult
			{
				PaymentID = payment.Id,
				Success = payment.Status == "paid",
				Pending = payment.Status == "pending",
				DatePayed = payment.PaidAt ?? default,
				Amount = StringToDecimal(payment.Amount.Value),
				Method = payment.Method?.ToString()
			};
			return paymentResult;
		}

		/// <summary>
		/// Strips every comma and dot and divides the digits by 100, so "10.00" and "10,00" both
		/// become 1000 and then 10. This relies on the string having exactly two decimal digits.
		/// Empty, whitespace or unparsable input gives zero.
		/// </summary>
		private decimal StringToDecimal(string value)
		{
			//Should work for both US and EU based currencies 
			if (string.IsNullOrWhiteSpace(value))
			{
				return decimal.Zero;
			}
			var value1 = value.Replace(",", string.Empty).Replace(".", string.Empty);
			if (decimal.TryParse(value1, out decimal amount))
			{
				return amount / 100;
			}
			return decimal.Zero;
		}

		public async Task<PaymentResult> StartPayment(string accessCode, OnlinePaymentMethods paymentmethod, int amountToPay, string description, string returnUrl, string reportUrl, string bankId, string languageIsoCode, string currency = "EUR")
		{
			//geen token key zijn dan ook niet in staat om betalen aan te bieden
			if (string.IsNullOrWhiteSpace(accessCode))
			{
				// Without an access code no request is sent and a default PaymentResult comes
				// back.
				return new PaymentResult();
			}
			if (string.IsNullOrWhiteSpace(currency))
			{
				currency = "EUR";
			}

			ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
			string method = null;
			// KBC, Bancontact and any value not listed leave method null, and the request is sent
			// with no method named.
			switch (paymentmethod)
			{
				case OnlinePaymentMethods.IDeal:
					method = "ideal";
					break;
				case OnlinePaymentMethods.KBC:
					break;
				case OnlinePaymentMethods.Bancontact:
					break;
				case OnlinePaymentMethods.FourWebs:
					method = "banktransfer";
					break;
				case OnlinePaymentMethods.CreditCard:
					method = "creditcard";
					break;
				case OnlinePaymentMethods.Paypal:
					method = "paypal";
					break;
				case OnlinePaymentMethods.DirectDebit:
					method = "directdebit";
					break;
				case OnlinePaymentMethods.Sofort:
					method = "sofort";
					break;
				case OnlinePaymentMethods.Belfius:
					method = "belfius";
					break;
			}

			var client = new PaymentClient(accessCode);
			var request = new PaymentRequest
			{
				Amount = new Mollie.Api.Models.Amount(currency, (((decimal)amountToPay / 100)).ToString("n", CultureInfo.CreateSpecificCulture("en-US")).Replace(",", "")),
				Description = description,
				RedirectUrl = returnUrl,
				Method = method,
				WebhookUrl = reportUrl,
			};
			// An iDEAL payment with a bank id is rebuilt as an IdealPaymentRequest so that the
			// issuer can be sent. The fields match the request above.
			if (method == "ideal" && !string.IsNullOrWhiteSpace(bankId))
			{
				request = new IdealPaymentRequest
				{
					Amount = new Mollie.Api.Models.Amount(currency, (((decimal)amountToPay / 100)).ToString("n", CultureInfo.CreateSpecificCulture("en-US")).Replace(",", "")),
					Description = description,
					RedirectUrl = returnUrl,
					Method = method,
					WebhookUrl = reportUrl,
					Issuer = bankId
				};
			}

			try
			{
				PaymentResponse payment = await client.CreatePaymentAsync(request);
				var result = new PaymentResult
				{
					Success = (payment.Status == "paid"),
					Pending = (payment.Status == "pending"),
					PaymentID = payment.Id,
					PaymentUrl = payment.Links.Checkout.Href,
					Amount = StringToDecimal(payment.Amount.Value)
				};
				return result;
			}
			catch (MollieApiException ex)
			{
				var result = new PaymentResult { Success = false, Pending = false, PaymentError = ex.Details.Detail };
				return result;
			}
		}

		public string GetApiKey(InstellingBase instellingen)
		{
			return instellingen.OnlinebetalenLogin;
		}

		/// <summary>
		/// amountToRefund is in cents and is formatted the same way as in StartPayment. Unlike
		/// StartPayment, every exception is caught and its message is returned in PaymentError.
		/// </summary>
		public async Task<PaymentResult> StartRefund(string accessCode, string paymentId, int amountToRefund, string description, string reportUrl, string currency = "EUR")
		{
			try
			{
				//geen token key zijn dan ook niet in staat om betalen aan te bieden
				if (string.IsNullOrWhiteSpace(accessCode))
				{
					return new PaymentResult();
				}
				if (string.IsNullOrWhiteSpace(currency))
				{
					currency = "EUR";
				}
				ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
				var client = new RefundClient(accessCode);
				var response = await client.CreateRefundAsync(paymentId, new RefundRequest()
				{
					Amount = new Mollie.Api.Models.Amount(currency, (((decimal)amountToRefund / 100)).ToString("n", CultureInfo.CreateSpecificCulture("en-US")).Replace(",", "")),
					Description = description,
				});
				return new PaymentResult
				{
					Success = (response.Status == "refunded"),
					Pending = (response.Status == "pending"),
					PaymentID = response.Id,
					PaymentUrl = "",
					Amount = StringToDecimal(response.Amount.Value)
				};
			}
			catch (Exception ex)
			{
				var result = new PaymentResult { Success = false, Pending = false, PaymentError = ex.Message };
				return result;
			}
		}

		#endregion "Public functions"
	}
}

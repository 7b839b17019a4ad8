/*
 * Declares a payment provider contract: start a payment or a refund, query a payment by id, and
 * read an API key from an InstellingBase.
 */
using System.Threading.Tasks;
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces
{
	public interface IPaymentProvider
	{
		/// <summary>
		/// The amount is an int and currency defaults to "EUR"; each asynchronous call takes an
		/// accessCode as its first argument.
		/// </summary>
		Task<PaymentResult> StartPayment(string accessCode, OnlinePaymentMethods paymentmethod, int amountToPay, string description, string returnUrl, string reportUrl, string bankId, string languageIsoCode, string currency = "EUR");
		Task<PaymentResult> GetPaymentInfo(string accessCode, string paymentId);
		string GetApiKey(InstellingBase instellingen);
		Task<PaymentResult> StartRefund(string accessCode, string paymentId, int amountToRefund, string description, string reportUrl, string currency = "EUR");
	}
}

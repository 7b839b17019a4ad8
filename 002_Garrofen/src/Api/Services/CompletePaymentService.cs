/*
 * Webhook request and response contracts for completing a payment: the API username comes from the
 * path, a provider scenario from an optional second path segment, and the payment is identified by
 * either a single id or a list of transaction IDs, depending on which provider calls.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;
using ServiceStack;
using ServiceStack.DataAnnotations;

namespace Garrofen.Api.Services
{
	/// <summary>
	/// Exclude(Feature.Metadata) hides this request from ServiceStack's metadata pages, but both
	/// routes stay callable.
	/// </summary>
	[DataContract]
	[Route("/CompletePayment/{Username}", Verbs = "POST", Summary = "Webhook for payment providers to report success/failure and consequently complete payment.")]
	[Route("/CompletePayment/{Username}/{Provider}", Verbs = "POST", Summary = "Webhook for payment providers to report success/failure and consequently complete payment with an option to select a specific provider scenario.")]
	[Exclude(Feature.Metadata)]
	public class CompletePayment : IReturn<CompletePaymentResponse>
	{
		[DataMember]
		[ApiMember(Description = "API username.", IsRequired = true, DataType = "string")]
		public string Username { get; set; }

		/// <summary>
		/// Only the second route fills this from the path; with the first route it can arrive only
		/// in the body.
		/// </summary>
		[DataMember]
		[ApiMember(Description = "Specific provider scenario.", IsRequired = true, DataType = "string")]
		public string Provider { get; set; }

		/// <summary>
		/// Payment ID supplied either by Mollie or CCV Worldline.
		/// </summary>
		[DataMember]
		[ApiMember(Description = "Mollie payment ID: https://docs.mollie.com/guides/webhooks or " +
			"CCV transaction reference: https://redirect.jforce.be/api/v1/doc#webhooks", DataType = "string")]
		public string id { get; set; }

		[DataMember]
		[ApiMember(Description = "Buckaroo transaction IDs: https://support.buckaroo.nl/categorie%C3%ABn/transacties/push-berichten", DataType = "string")]
		public IEnumerable<string> brq_transactions { get; set; }
	}

	[DataContract]
	public class CompletePaymentResponse
	{
		/// <summary>
		/// Sent back to the calling provider; it reports the outcome as a single flag with no
		/// further detail.
		/// </summary>
		[DataMember]
		public bool Success { get; set; }
	}

}

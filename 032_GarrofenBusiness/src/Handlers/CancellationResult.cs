/*
 * Lists the outcomes a cancellation can report: failure, deletion before invoicing, invoice
 * cancellation, or refusal because already cancelled, arrived or paid.
 */
using System.Data.Entity;
using Garrofen.Business.Interfaces.Accommodations;
using Garrofen.Business.Interfaces.Accommodations.Services;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;

namespace Garrofen.Business.Handlers
{
	public enum CancellationResult
	{
		Failed,
		DeletedBecauseNotInvoicedYet,
		CancelledInvoiceAndCancellationCreated,
		WasAlreadyCancelled,
		GuestAlreadyArrived,
		UnableToDeleteBecausePaymentExists
	}
}

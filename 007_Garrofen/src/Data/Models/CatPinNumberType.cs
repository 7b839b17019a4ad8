/*
 * Three kinds of number: a PIN, a reservation number or an invoice number.
 */
namespace Garrofen.Data.Models
{
	public enum CatPinNumberType
	{
		Pin,
		ReservationNumber,
		InvoiceNumber
	}
}

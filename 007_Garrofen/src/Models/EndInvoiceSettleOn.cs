using Garrofen.Data.Interfaces;

namespace Garrofen.Models
{
	/// <summary>
	/// Instelling waarover facturen unvoiced geplaatst moeten worden
	/// </summary>
	public enum EndInvoiceSettleOn
	{
      /// <summary>
      /// Numbered in order from 0.
      /// </summary>
      ArrivalDate,
      DepartureDate,
      PayDate,
	}
}

using Garrofen.Data.Interfaces;

namespace Garrofen.Models
{
	/// <summary>
	/// Instelling waarover facturen unvoiced geplaatst moeten worden
	/// </summary>
	public enum EndInvoicePeriod
	{
		/// <summary>
		/// Numbered in order from 0.
		/// </summary>
		PerWeek,
		PerMonth,
		PerQuarter,
		PerYear
	}
}

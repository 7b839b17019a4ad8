using System;

namespace Garrofen.Data.Models
{
	/// <summary>
	/// Soort van het kenmerk.
	/// </summary>
	public enum KenmerkSoort
	{
		/// <summary>
		/// Text is the last value, at 4.
		/// </summary>
		Boolean,
		Integer,
		Decimal,
		Currency,
		/// <summary>
		/// Text of User entered on the webinterface
		/// </summary>
		Text
	}
}

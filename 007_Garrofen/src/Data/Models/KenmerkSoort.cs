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
		Text,
		/// <summary>
		/// Other names for the values above, as 002 and 012 write them (a check box is Boolean).
		/// </summary>
		JaNee = Boolean,
		Check = Boolean,
		CheckBox = Boolean,
		Kenmerk = Boolean,
		GeheelGetal = Integer,
		Decimaal = Decimal,
		Bedrag = Currency,
		Tekst = Text,
	}
}

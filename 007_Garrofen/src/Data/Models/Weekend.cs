namespace Garrofen.Data.Models
{
	/// <summary>
	/// Settings weekend
	/// </summary>
	public enum Weekend
	{
		/// <summary>
		/// Weekend of three types:
		/// Option 0: Sat
		/// Option 1: Sun
		/// </summary>
		SatSun = 0,
		/// <summary>
		/// Weekend of three types:
		/// Option 0: Fri
		/// Option 1: Sat
		/// </summary>
		FriSat = 1,
		/// <summary>
		/// Weekend of three types:
		/// Option 0: Fri
		/// Option 1: Sat
		/// Opiton 2: Sun
		/// </summary>
		FriSatSun = 2
	}
}

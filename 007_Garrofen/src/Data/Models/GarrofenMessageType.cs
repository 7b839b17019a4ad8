namespace Garrofen.Data.Models
{
	/// <summary>
	/// The type of the sender of the message
	/// </summary>
	public enum GarrofenMessageType
	{
		/// <summary>
		/// Values are stored as numbers, so keep each number as it is.
		/// </summary>
		Employee = 0,
		Guest = 1,
		Owner = 2,
		System = 3
	}
}

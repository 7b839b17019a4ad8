namespace Garrofen.Data.Models
{
	/// <summary>
	/// The type of the thread (in the messages section)
	/// </summary>
	public enum GarrofenMessageThreadType
	{
		/// <summary>
		/// Values are stored as numbers, so keep each number as it is.
		/// </summary>
		Guest = 0,
		Owner = 1,
		Internal = 2,
		Actions = 3,
		System = 4
	}
}

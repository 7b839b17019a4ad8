namespace Garrofen.Data.Models
{
	/// <summary>
	/// Values are stored as numbers, so keep each number as it is.
	/// </summary>
	public enum GeneratedDocumentStatus
	{
		Pending = 0,
		Success = 1,
		Failed = 2,
		/// <summary>
		/// Other name of Pending, as 032's DocumentHelper gives a document it has just made.
		/// </summary>
		New = Pending
	}
}

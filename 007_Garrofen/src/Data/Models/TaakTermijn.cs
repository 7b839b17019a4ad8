namespace Garrofen.Data.Models
{
	public enum TaakTermijn
	{
		/// <summary>
		/// The time unit of a task term.
		/// </summary>
		Dagen,
		Uren,
		Minuten
	}
}

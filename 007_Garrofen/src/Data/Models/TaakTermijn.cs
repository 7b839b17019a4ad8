namespace Garrofen.Data.Models
{
	public enum TaakTermijn
	{
		/// <summary>
		/// The time unit of a task term.
		/// </summary>
		Dagen,
		Uren,
		Minuten,
		/// <summary>
		/// Intervals 012's task editor leaves out for fields that are no date.
		/// </summary>
		Termijn,
		Aantal
	}
}

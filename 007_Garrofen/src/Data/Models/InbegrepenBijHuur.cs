namespace Garrofen.Data.Models
{
	public enum InbegrepenBijHuur
	{
		/// <summary>
		/// Numbered in order from 0.
		/// </summary>
		NietInbegrepen,
		OptellenBijHuur,
		UitHuurHalen
	}
}

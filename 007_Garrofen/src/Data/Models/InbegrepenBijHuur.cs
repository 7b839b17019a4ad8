namespace Garrofen.Data.Models
{
	public enum InbegrepenBijHuur
	{
		/// <summary>
		/// Numbered in order from 0.
		/// </summary>
		NietInbegrepen,
		OptellenBijHuur,
		UitHuurHalen,
		/// <summary>
		/// Included without saying how, as 030 tests it (no stored number).
		/// </summary>
		Ja,
		inbegrepen
	}
}

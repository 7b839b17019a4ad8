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
		/// Other name of NietInbegrepen, as 030 writes it.
		/// </summary>
		Niet_Inbegrepen = NietInbegrepen,
	}
}

using System;

namespace Garrofen.Data.Models
{
	/// <summary>
	/// Bijvoorbeeld: tariefregel kan alleen voor een bepaalde leeftijdsgroep gelden (oa. voor kinderkorting).
	/// </summary>
	[Flags]
	public enum LeeftijdGroep
	{
		/// <summary>
		/// Flags: groups combine by bit, and Alle is 0, so no bit set means every group.
		/// </summary>
		Alle = 0,
		Baby = 1,
		Kind = 2,
		Jongere = 4,
		Volwassene = 8,
		Senior = 16
	}
}

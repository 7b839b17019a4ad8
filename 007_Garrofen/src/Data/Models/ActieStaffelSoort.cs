namespace Garrofen.Data.Models
{
	/// <summary>
	/// Or to apply a discount based on counting per person over de days staid or on the three of nights stayd
	/// </summary>
	public enum ActieStaffelSoort
	{
		/// <summary>
		/// Dag is 0 and Persoon is 1, in order.
		/// </summary>
		Dag,
		Persoon,
	}
}

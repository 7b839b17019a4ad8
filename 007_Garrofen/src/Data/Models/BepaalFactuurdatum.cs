namespace Garrofen.Data.Models
{
	/// <summary>
	/// Manner of deciding what the invoice date should be
	/// </summary>
	public enum BepaalFactuurdatum
	{
		/// <summary>
		/// The date the invoice is created is the invoice date
		/// </summary>
		AanmaakFactuurIsFactuurdatum,
		/// <summary>
		/// The arrivaldate is the invoicedate
		/// </summary>
		AankomstdatumIsFactuurdatum,
		/// <summary>
		/// The depature date is the invoice date
		/// </summary>
		VertrekdatumIsFactuurdatum,
		/// <summary>
		/// The earlier invoice was generated as such we use that date
		/// </summary>
		FactuurdatumOvernemenVanFactuur,
	}
}

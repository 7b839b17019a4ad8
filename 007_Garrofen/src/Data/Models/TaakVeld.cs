namespace Garrofen.Data.Models
{
	public enum TaakVeld
	{
		/// <summary>
		/// The date a task term is counted from; Nu is the present time.
		/// </summary>
		Nu,
		Aankomstdatum,
		Vertrekdatum,
		Boekdatum,
		Factuurdatum,
		Bevestigingdatum,
		Betaaldatum,
		Annuleringsdatum,
		Aanbetaaldatum,
		Restbetaaldatum,
		AanvullendeFactuurdatum,
		ReviewDatum,
		OptieVervaldatum,
		AanbetaaldatumAanvullendeFactuur,
		RestbetaaldatumAanvullendeFactuur,
		OptieGoedgekeurdEigenaarDatum,
		OptieAfgekeurdEigenaarDatum
	}
}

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
		OptieAfgekeurdEigenaarDatum,
		/// <summary>
		/// Fields 012's task editor names: Geen is no field (never offered), the others are the
		/// payment, amount and term fields it leaves out for calendar and mail tasks.
		/// </summary>
		Geen,
		Aantal,
		Termijn,
		VoorNa,
		Datum,
		UitvoerDatum,
		Bedrag,
		OpmerkingIntern,
		Resterend,
		Activering,
		SluitVoorDatum,
		Sluiting,
		Betaling,
		Locatie,
		/// <summary>
		/// Events 032's task generation counts a term from: an option reservation made, a credit
		/// invoice made, a deposit request sent or paid, a bank transfer processed, the concierge
		/// informed.
		/// </summary>
		StatusAangemaaktMetOptie,
		CreditfactuurAangemaakt,
		VoorschotverzoekVerzondenReservering,
		VoorschotverzoekBetaaldReservering,
		OverschrijvingVerwerkt,
		ConciergeIngelecht
	}
}

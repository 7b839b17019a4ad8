namespace Garrofen.Data.Models
{
	/// <summary>
	/// Soort prijs bij een huurregel.
	/// </summary>
	public enum PrijsSoort
	{
		/// <summary>
		/// Handmatig ingevoerd bedrag bij reservering.
		/// </summary>
		Handmatig,
		/// <summary>
		/// Bedrag voor de gehele reservering.
		/// </summary>
		PerReservering,
		/// <summary>
		/// Alle prijzen van alle accommodaties bij elkaar opgeteld.
		/// </summary>
		PerAccommodatie,
		/// <summary>
		/// Totaalbedrag van de basis huur aantal personen x aantal dagen.
		/// </summary>
		PerPersoon,
		/// <summary>
		/// Totaalbedrag van de basis huur x aantal dagen.
		/// </summary>
		PerDag,
		/// <summary>
		/// Totaalbedrag van de basis huur aantal personen X aantal dagen.
		/// </summary>
		PerPesoonPerDag,
		/// <summary>
		/// Percentage van de totale reserveringswaarde.
		/// </summary>
		PercentageVanHuur,
		/// <summary>
		/// Wordt niet meer gebruikt. Alsnog meegenomen naar bouw 1868, ivm op kunnen halen van eventuele oudere reserveringen/betaalgegevens.
		/// </summary>
		PerVolwassene,
		/// <summary>
		/// Wordt niet meer gebruikt. Alsnog meegenomen naar bouw 1868, ivm op kunnen halen van eventuele oudere reserveringen/betaalgegevens.
		/// </summary>
		PerKind,
		/// <summary>
		/// Wordt niet meer gebruikt. Alsnog meegenomen naar bouw 1868, ivm op kunnen halen van eventuele oudere reserveringen/betaalgegevens.
		/// </summary>
		PerBaby,
		/// <summary>
		/// Wordt niet meer gebruikt. Alsnog meegenomen naar bouw 1868, ivm op kunnen halen van eventuele oudere reserveringen/betaalgegevens.
		/// </summary>
		PerVolwassenePerDag,
		/// <summary>
		/// Wordt niet meer gebruikt. Alsnog meegenomen naar bouw 1868, ivm op kunnen halen van eventuele oudere reserveringen/betaalgegevens.
		/// </summary>
		PerKindPerDag,
		/// <summary>
		/// Wordt niet meer gebruikt. Alsnog meegenomen naar bouw 1868, ivm op kunnen halen van eventuele oudere reserveringen/betaalgegevens.
		/// </summary>
		PerBabyPerDag,
		/// <summary>
		/// Wordt niet meer gebruikt. Alsnog meegenomen naar bouw 1868, ivm op kunnen halen van eventuele oudere reserveringen/betaalgegevens.
		/// </summary>
		PerSenior,
		/// <summary>
		/// Wordt niet meer gebruikt. Alsnog meegenomen naar bouw 1868, ivm op kunnen halen van eventuele oudere reserveringen/betaalgegevens.
		/// </summary>
		PerSeniorPerDag,
		/// <summary>
		/// Wordt niet meer gebruikt. Alsnog meegenomen naar bouw 1868, ivm op kunnen halen van eventuele oudere reserveringen/betaalgegevens.
		/// </summary>
		PerHuisdier,
		/// <summary>
		/// Wordt niet meer gebruikt. Alsnog meegenomen naar bouw 1868, ivm op kunnen halen van eventuele oudere reserveringen/betaalgegevens.
		/// </summary>
		PerHuisdierPerdag,
		/// <summary>
		/// Toeslag op een ingelezen TEV regel (prijs is niet gelijk het aantal personen).
		/// </summary>
		PerObject,
		/// <summary>
		/// Prijs per accommodatie op een ingelezen TEV regel, kan dus niet gelijk zijn aan aantal personen of nachten.
		/// </summary>
		PerAccommodatiePerDag,
		/// <summary>
		/// Overige items
		/// </summary>
		PerXDagen,
		/// <summary>
		/// These values are numbered on after the ones above, so a new member belongs at the end to
		/// keep stored numbers.
		/// </summary>
		PerPesoonPerXDagen,
		PerVolwassenePerXDagen,
		PerKindPerXDagen,
		PerBabyPerXDagen,
		PerSeniorPerXDagen,
		PerHuisdierPerXDagen,
		PerAccommodatiePerXDagen,
		HandmatigPerDag,
		/// <summary>
		/// Price kinds 030's reservation controller counts, numbered after the stored ones.
		/// </summary>
		GeenExtraKosten,
		PerArrangement,
		PerBabyPerWeek,
		PerEenheid,
		PerHuisdierVakantiePark,
		PerHuishouden,
		PerInwonerOfKind,
		PerInwonerOfSenior,
		PerKamer,
		PerKindPerWeek,
		PerNachtVakantiePark,
		PerPersoonAanvullendBed,
		PerPersoonBabyStoel,
		PerPersoonBabybed,
		PerPersoonKampvuur,
		PerPersoonKampvuurVoet,
		PerPersoonKind,
		PerPersoonNachtAanvullendBed,
		PerPersoonNachtKampvuur,
		PerPersoonNachtKampvuurVoet,
		PerPersoonNachtKind,
		PerPersoonPerWeek,
		PerPersoonSenior,
		PerSeniorPerWeek,
		PerVolwassenePerWeek,
		Per_Stuk,
		PercentageVanPrijsVanAccommodatieEnSpecifiekeArrangementen,
		/// <summary>
		/// Price kinds 032's ImportReservationsHelper tells apart: per week, and the per-booking and
		/// per-day kinds that are not shown to the guest.
		/// </summary>
		PerWeek,
		PerBoekingOnzichtbaar,
		PerDagOnzichtbaar,
		/// <summary>
		/// Price kinds 012's cost editor offers that have no value above: per Sunday, per Saturday,
		/// per weekend, per started 24 hours, the actual price per age group, the cost of use outside
		/// the accommodation, and per X days per age group.
		/// </summary>
		PerZondag,
		PerZaterdag,
		PerWeekend,
		PerAfgeronde24Uren,
		ActualPricePerAgeCategory,
		CostOfUseExcludedAccommodation,
		PerXDagenPerLeeftijdsGroep,
		/// <summary>
		/// Other names, as 032's ImportReservationsHelper writes them.
		/// </summary>
		PerBoeking = PerReservering,
		PerPersoonPerDag = PerPesoonPerDag,
		PerHuisdierPerDag = PerHuisdierPerdag,
		PerStuk = Per_Stuk,
	}
}

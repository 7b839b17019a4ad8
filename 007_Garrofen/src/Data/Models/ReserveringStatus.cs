namespace Garrofen.Data.Models
{
	/// <summary>
	/// Aktuele status op de reservering wat nu de reservering bestatut.
	/// Of zich nog in een draft stat bevindt, meegeweven is of actie.
	/// </summary>
	public enum ReserveringStatus
	{
		/// <summary>
		/// The numbers are explicit so that stored statuses keep their meaning; add new ones after
		/// 17.
		/// </summary>
		Reservering = 0,
		Bevestiging = 1,
		Factuur = 2,
		Annulering = 3,
		Blokkering = 4,
		Fout = 5,
		ZonderAccommodatie = 6,
		Gedownload = 7,
		GeannuleerdeFactuur = 8,
		AanvullendeOrder = 9,
		AanvullendeFactuur = 10,
		EindAfrekening = 11,
		Creditering = 12,
		GecrediteerdeFactuur = 13,
		AnnuleringFactuur = 14,
		VerzamelFactuur = 15,
		DeelFactuur = 16,
		CreditVerzamelFactuur = 17,
		Optie = 18,
		Open = 19,
		Bevestigd = 20,
		NietBetaald = 21,
		NogControleren = 22,
		GeannuleerdMetAlles = 23,
		Permanent = 24,
		PreReservation = 25,
		PreReservationCancelled = 26,
		PreReservationIgnored = 27,
		AcceptedByOwner = 28,
		DeclinedByOwner = 29,
		ReadyForCheckin = 30,
		Checkedin = 31,
		Checkedout = 32,
		BlockingReservation = 33,
		Cancelled = 34,
		Aanvraag = 35,
		DTB_Deleted = 36,
		InstantBooking = 37,
		ExternalSearchingForReservation = 38,
		TijdelijkAangevraagd = 39,
		Lopend = 40,
		Geannuleerd = 41,
		Gefactureerd = 42,
		/// <summary>
		/// Statuses 030's reservation controller sets or tests that no stored number stands for.
		/// </summary>
		Contracten = 43,
		Credit = 44,
		Definitief = 45,
		FactuurInRekening = 46,
		GEANNULEERD_GEANNULEERD = 47,
		GEANNULEERD_MET_KOSTEN = 48,
		GeboektGevraagdeOptie = 49,
		GeboekteCredit = 50,
		Gecheckt = 51,
		Geoptioneerd = 52,
		Gereserveerd = 53,
		Giftbox_gekocht = 54,
		INFORMATIEF = 55,
		InUitvoering = 56,
		InVoorbereiding = 57,
		LuxeReizen = 58,
		OptieBactief = 60,
		OptieLijst = 61,
		Oud = 62,
		Overgeschreven = 63,
		PreReservationMatching = 64,
		ReserveringLijst = 65,
		Vertrokken = 66,
		Verzonden = 67,
		VraagLijst = 68,
		WachtlijstUitzondering = 70,
		WijzigingGeweigerd = 71,
		Online = 72,
		/// <summary>
		/// Statuses 030's reservation list controller tests that no stored number stands for.
		/// </summary>
		Anbo = 72,
		GoedKeuringAanvraag = 73,
		InJournaalGeboekt = 74,
		Afgemeld = 75,
		Betaald = 76,
		GedeeltelijkBetaald = 77,
		DefinitiefAnnulering = 78,
		VoorVertrekAnnulering = 79,
		Vastgelegd = 80,
		/// <summary>
		/// Statuses 032's handlers test or set that no stored number stands for.
		/// </summary>
		Verkocht = 201,
		Ontvangstbevestiging = 202,
		WachtOpBetaling = 203,
		NiewBeschikbaarAccommodatie = 204,
		VerzondenVanHandmatigNaarOptie_Refund = 205,
		AanvraagOverschrijvingTermijn = 206,
		NietGeaccepteerdGeschrapt = 207,
		/// <summary>
		/// 012's e-mail templates call the additional order Order.
		/// </summary>
		Order = AanvullendeOrder,
		/// <summary>
		/// 032's document and mail helpers: the invoice document variants (with final account,
		/// credit, iDEAL, outstanding balance, cash, pin or deposit), and the statuses its
		/// confirmation and invoice mails test.
		/// </summary>
		FactuurMetEindafrekening = 81,
		FactuurMetCredit = 82,
		FactuurMetIDeal = 83,
		FactuurMetOpenstaandSaldo = 84,
		FactuurMetCash = 85,
		FactuurMetCredit2 = 86,
		FactuurMetPin = 87,
		FactuurMetVoorschot = 88,
		None = 89,
		OptionGeannuleerd = 90,
		AanvraagInDefinitief = 91,
		/// <summary>
		/// Statuses 012's reservation screens test or create that no stored number stands for.
		/// </summary>
		Offerte = 101,
		Voorlopig = 102,
		Onbekend = 103,
		Gerealiseerd = 104,
		Vastzetten = 105,
		Geschrapt = 106,
		Verplaatst = 107,
		GeannuleerdLaatste = 108,
		Vervallen = 109,
		BetaalLink = 110,
		AanbetalingFactuur = 111,
		AanbetalingVervallen = 112,
		AanbetalingBetaald = 113,
		DefinitieveFactuur = 114,
		GereserveerdEnFactuur = 115,
		DTB_Nieuw = 116,
		DTB_Pending = 117,
		CP_Nieuw = 118,
		CheckinWaitingList = 119,
		CheckoutNoFoundNoCheckin = 120,
		OptieNaarDefinitief = 121,
		OptieNaarDefinitiefExactSyncError = 122,
		OptieNaarDefinitiefHotekSyncError = 123,
		OptieNaarDefinitiefUitIbizaSyncError = 124,
		/// <summary>
		/// An option running until departure, as 032's Keyplan sync tests it (no stored number).
		/// </summary>
		OptionToDeparture = 125,
		/// <summary>
		/// 032's reports: owners' rentals, and the invoiced stages the VAT report counts (no stored number).
		/// </summary>
		HuurVerhouding = 126, DefinitieveBevestiging = 127, DefinitieveBevesting = 128, Voltooid = 129, VertrekDefinitief = 130, VoorlopigeEindafrekening = 131, Ingeschreven = 132,
		/// <summary>
		/// Statuses 032's channel cancellation import tests (no stored number).
		/// </summary>
		Tentatief = 133,
		Wachtlijst = 134,
		Feestdag = 135,
		BevestigdDefinitief = 136,
	}
}

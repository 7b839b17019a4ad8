using System;

namespace Garrofen.Data.Models
{
	/// <summary>
	/// Soort regel in de reservering (wordt dus echt op het scherm gewijzigd en in de database bewaard).
	/// </summary>
	public enum RegelSoort
	{
		/// <summary>
		/// Vrije tekst regel ingevoerd bij reservering.
		/// </summary>
		Tekst,
		/// <summary>
		/// Kost per eenheid.
		/// </summary>
		Accommodatie,
		/// <summary>
		/// Object falls between Accommodatie and Kosten in the numbering, so the order here is
		/// fixed.
		/// </summary>
		Object,
		/// <summary>
		/// Kosten die gekocht kunnen worden.
		/// </summary>
		Kosten,
		/// <summary>
		/// Bij importeren van TEV soms wordt een arrangement meegestuurd.
		/// </summary>
		Arrangement,
		/// <summary>
		/// Enkelvoudig objectje, maar inhoudende meerdere accommodaties en objecten.
		/// </summary>
		AccommodatieSamengesteld,
		/// <summary>
		/// Deposit line; 016 keeps it out of the revenue export.
		/// </summary>
		Voorschot,
		/// <summary>
		/// Tourist tax line; 016 keeps it out of the revenue export.
		/// </summary>
		Toeristenbelasting,
		/// <summary>
		/// Base-price line of an accommodation: 002 ConvertExtensions lists it beside Accommodatie
		/// in one switch (so it is its own number) and hands it out as an accommodation line.
		/// </summary>
		AccommodatieBasisPrijs,
		/// <summary>
		/// Other names for the values above, as 016, 020, 030 and 032 write them.
		/// </summary>
		Huur = Accommodatie,
		Extra = Kosten,
		ExtraKosten = Kosten,
		/// <summary>
		/// Line kinds 030's reservation controller adds or tests, from 15 on.
		/// </summary>
		AccommodatieInclExtraNacht = 15,
		Accommodatieproduct = 16,
		Attractie = 17,
		Battement = 18,
		BattementInclusief = 19,
		Blokkering = 20,
		Hoeveelheid = 21,
		Korting = 22,
		Kortingsproduct = 23,
		OneroWinst = 24,
		Ontheffing = 25,
		OptieAchteraf = 26,
		PakketSom = 27,
		SchoonmaakKosten = 28,
		SubRegel = 29,
		Uitchecken = 30,
		Verkoop = 31,
		genexLein = 32,
		/// <summary>
		/// As 012's split screen writes them: manual lines are cost lines, articles the rented
		/// accommodation lines.
		/// </summary>
		Handmatig = Kosten,
		Artikel = Accommodatie,
		/// <summary>
		/// 030's names. Remark and description lines are text lines; ExactController sends the
		/// lines with an accommodation or extra costs of kind Normaal or NogTeControleren, so
		/// those are the rent and cost lines; VerzamelfactuurController's VAT lines are cost
		/// lines.
		/// </summary>
		Opmerking = Tekst,
		Beschrijving = Tekst,
		Normaal = Accommodatie,
		NogTeControleren = Kosten,
		Product = Kosten,
		/// <summary>
		/// Kinds 030's settlement and bookkeeping controllers name that have no stored value above;
		/// 33 on, after the numbers taken above (8 and 15 to 32).
		/// </summary>
		Subtotaal = 33,
		AccommodatieCorrectie = 34,
		ExtraDagCorrectie = 35,
		Afrekening = 36,
		Commissie = 37,
		ToeTeSlaan = 38,
		Keuze = 39,
		/// <summary>
		/// As 032's helpers write them: a channel's service becomes a cost line, a booking line is
		/// the accommodation line, a closed period a block; credit lines are a kind of their own.
		/// </summary>
		Service = Kosten,
		Acco = Accommodatie,
		Boeking = Accommodatie,
		Sluitperiode = Blokkering,
		Credit = 40,
		/// <summary>
		/// Kinds 012's reservation screens add or test that have no stored value above.
		/// </summary>
		AccommodatieReserverenVerzekering = 41,
		AccommodatieBeschikbaarheidsverzekering = 42,
		Voorziening = 43,
		Multiple = 44,
		Totaal = 45,
		ReserveringOnderdeel = 46,
		NoChange = 47,
		/// <summary>
		/// Pitch line, counted with the accommodation lines by 012's reservation import.
		/// </summary>
		Terrein = 48,
		/// <summary>
		/// A cost line a rate plan adds (032's channel reservation import).
		/// </summary>
		RateplanToeslag = 49,
		/// <summary>
		/// A cost line an arrangement adds under its package line (030's WijzigArrangement), priced as a cost line.
		/// </summary>
		ExtraKostenArrangement = 50,
	}
}

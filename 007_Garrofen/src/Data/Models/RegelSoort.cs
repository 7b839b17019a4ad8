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
		/// Other names for the values above, as 016, 020, 030 and 032 write them.
		/// </summary>
		Huur = Accommodatie,
		Extra = Kosten,
		ExtraKosten = Kosten,
		/// <summary>
		/// Line kinds 030's reservation controller adds or tests, numbered after the stored ones.
		/// </summary>
		AccommodatieInclExtraNacht = 8,
		Accommodatieproduct = 9,
		Attractie = 10,
		Battement = 11,
		BattementInclusief = 12,
		Blokkering = 13,
		Hoeveelheid = 14,
		Korting = 15,
		Kortingsproduct = 16,
		OneroWinst = 17,
		Ontheffing = 18,
		OptieAchteraf = 19,
		PakketSom = 20,
		SchoonmaakKosten = 21,
		SubRegel = 22,
		Uitchecken = 23,
		Verkoop = 24,
		genexLein = 25,
	}
}

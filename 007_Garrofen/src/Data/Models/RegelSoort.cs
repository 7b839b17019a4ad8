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
		/// As 012's split screen writes them: manual lines are cost lines, articles the rented
		/// accommodation lines.
		/// </summary>
		Handmatig = Kosten,
		Artikel = Accommodatie,
	}
}

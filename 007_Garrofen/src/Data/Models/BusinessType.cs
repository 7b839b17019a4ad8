using System;

namespace Garrofen.Data.Models
{
	/// <summary>
	/// Type of the object this kenmerk is for.
	/// </summary>
	public enum BusinessType
	{
		/// <summary>
		/// Each value is its own bit, doubling from 1 up to 16384; keep new values on free bits.
		/// </summary>
		None = 0,
		Accommodaties = 1,
		Klanten = 2,
		ExtraKosten = 4,
		Instellingen = 8,
		Acties = 16,
		Reserveringen = 32,
		Gebruiker = 64,
		Arrangement = 128,
		Vakantie = 256,
		Touroperator = 512,
		Betaalwijze = 1024,
		Prijs = 2048,
		ReserveringenDeleted = 4096,
		Rateplan=8192,
		Taak = 16384,
		/// <summary>
		/// Other name of Reserveringen, as 012 and 030 write it.
		/// </summary>
		Reservering = Reserveringen,
		/// <summary>
		/// Other names, as 012 writes them.
		/// </summary>
		Accommodatie = Accommodaties,
		Klant = Klanten,
		Actie = Acties,
		PaymentOption = Betaalwijze,
		Prices = Prijs,
	}
}

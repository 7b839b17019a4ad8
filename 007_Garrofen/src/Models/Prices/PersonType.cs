using System;

namespace Garrofen.Models.Prices
{
	/// <summary>
	/// Welk soort basisprijs een basis prijs is.
	/// Standaard andere letterlijk singe, dubbel of triple.
	/// </summary>
	public enum PersonType
	{
		/// <summary>
		/// Nog niet gedefinieerd.
		/// </summary>
		Invalid,
		/// <summary>
		/// Geen uitzondering op 'de regel'. Moet er daarom ook binnen komen.
		/// </summary>
		Standard,
		/// <summary>
		/// Methode voor aantal aantal 1 te kunnen bepalen op een meer specilflexe manier.
		/// </summary>
		Single,
		/// <summary>
		/// Methode om die prijs te kunnen bepalen wanneer er meerdere personen gekozen zijn, maar niet voldoen aan een al getekende methode.
		/// Bijvoorbeeld: de eerste persoon is belangrijk, de eerste twee belangrijk, maar voor het derde, vierde, of vijfde persoon geldt wel een extra prijs.
		/// </summary>
		ExtraPerson,
		/// <summary>
		/// Prijs per extra baby.
		/// </summary>
		ExtraBaby,
		/// <summary>
		/// Wanneer een of meerdere kinderen geteld worden, dan krijg je een extra prijs.
		/// </summary>
		ExtraChild,
		/// <summary>
		/// Wanneer zich 16 en 17-jarigen bevinden in het aantal personen, maar de prijs is anders dan adult moet je de prijs hebben overschreven.
		/// </summary>
		ExtraYouth,
		/// <summary>
		/// Wanneer men categoriseert in welk soort publiciteuit het reis doet (vakantie of stedereis) ontstaat deze mogelijkheid.
		/// </summary>
		ExtraAdult,
		/// <summary>
		/// Indien gewenst kan er een specifieke prijs worden opgegeven nodig voor senioren, deze ligt bij 65 jaar maar kan ook anders zijn, dan wordt senior als type gebruikt.
		/// </summary>
		ExtraSenior
	}
}

namespace Garrofen.Data.Models
{
	public enum PrijsType
	{
		/// <summary>
		/// Values are stored as numbers, so keep each number as it is.
		/// </summary>
		SingeStay = 0,
		Standaard = 1,
		TripleStay = 2,
		QuadStay = 3,
		ExtraPerson = 4,
		Baby = 5,
		Child = 6,
		Senior = 7,
		/// <summary>
		/// Other names for the values above, as 030's PrijsBeheerController and RateplanLijstController
		/// write them (RateplanLijstController gives ErvaringsSleutel the extra-person surcharge, as
		/// for Senior, the value after Child).
		/// </summary>
		Singlestay = SingeStay,
		Accommodatie = Standaard,
		AccommodatieSingle = SingeStay,
		AccommodatieTriple = TripleStay,
		AccommodatieQuadruple = QuadStay,
		ExtraPersoon = ExtraPerson,
		ExtraKind = Child,
		ErvaringsSleutel = Senior,
		/// <summary>
		/// As 032's ChannelHelperBase names the channel rates: the single, nightly (standard),
		/// triple and quad price of a booking table row.
		/// </summary>
		SinglePrice = SingeStay,
		NightlyPrice = Standaard,
		TriplePrice = TripleStay,
		QuadPrice = QuadStay,
	}
}

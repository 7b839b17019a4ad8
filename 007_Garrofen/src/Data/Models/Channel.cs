namespace Garrofen.Data.Models
{
	/// <summary>
	/// Op welk kanaal de boekting gemaakt is.
	/// </summary>
	public enum Channel
	{
        /// <summary>
        /// Values after BookingCom are numbered on from 7, so inserting a member before them shifts
        /// their numbers.
        /// </summary>
        SmartHOTEL = 0,
        Cubilis = 1,
        Travelbase = 2,
        Webhotelier = 3,
        AtLeisure = 4,
        DeltaUpdates = 5,
        BookingCom=6,
		GarrofenPlatform,
		Ical,
		Local,
        Airbnb,
		Tor,
        /// <summary>
        /// Channels 012 names that have no value above.
        /// </summary>
        Hotels,
        Vakantieveiling,
        VRBO,
        Google,
        Expedia,
        Aircop,
        VrboCom,
        Autoped,
        Garrofen,
        Marova,
        ShortStayVacationRentals,
        Avantio,
        CheckInCheckOut
	}
}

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
        /// <summary>
        /// Channels 012 names that have no value above, and 012's names for the own channels
        /// (always updated, like 032's Garrofen and Website).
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
        CheckInCheckOut,
        Zelf = Local,
        KamperenNl = GarrofenPlatform,
        ChannelGateway = Local,
        Minrausch = GarrofenPlatform,
        GoogleVacation = Local,
	}
}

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
        CheckInCheckOut,
		/// <summary>
		/// Channels 032's UpdateChannelsHelper queues and HandleChannelManagerCommand hands out
		/// (Garrofen, above, is the company's booking platform, "bookzoplatform"): the own website,
		/// bookkeeping, lock and Legionella links, the OTA and REST API clients, and the
		/// channels whose availability is corrected per channel (Nr...). One name each:
		/// Enum.GetValues(Channel) makes one update record per member.
		/// </summary>
		Website = 25,
		TopHotelsOnline = 26,
		Exact = 27,
		CatControlLock = 28,
		Legionella = 29,
		Booking = 30,
		OTA = 31,
		RestAPI = 32,
		Digital911 = 33,
		NrHotelierIo = 34,
		NrAtraveo = 35,
		NrAirbnb = 36,
		NrEtraveli = 37,
		/// <summary>
		/// Channel managers 012's accommodation editor sends prices to when their module is active.
		/// </summary>
		Hcontrol = 38,
		Novinco = 39,
		Megatix = 40,
		Unispace = 41,
		/// <summary>
		/// Channels 012's price overview (usrPrijzenbeheer) sends changed prices to.
		/// </summary>
		Bol = 42,
		EnNL = 43,
		EnNL2 = 44,
		Italiansi = 45,
		Facade = 46,
		Partouroverzicht = 47
	}
}

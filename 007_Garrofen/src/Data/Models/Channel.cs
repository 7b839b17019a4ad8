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
		/// Channels 032's UpdateChannelsHelper queues and HandleChannelManagerCommand hands out:
		/// the company's booking platform ("bookzoplatform"), the own website, the TOR, bookkeeping,
		/// lock and Legionella links, the OTA and REST API clients, and the channels whose
		/// availability is corrected per channel (Nr...). One name each: Enum.GetValues(Channel)
		/// makes one update record per member.
		/// </summary>
		Garrofen = 12,
		Website = 13,
		TopHotelsOnline = 15,
		Exact = 16,
		CatControlLock = 17,
		Legionella = 18,
		Booking = 19,
		OTA = 20,
		RestAPI = 21,
		Digital911 = 22,
		NrHotelierIo = 23,
		NrAtraveo = 24,
		NrAirbnb = 25,
		NrEtraveli = 26
	}
}

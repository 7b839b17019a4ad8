namespace Garrofen.Data.Models
{
	/// <summary>
	/// Kinds of AccommodatieChannelSetting rows (its ChannelType) beside the channel managers'
	/// ChannelType values (1 Booking.com ... 11 Thomas): the Exact-to-go bookkeeping link and the
	/// CatControl lock, which UpdateChannelsHelper looks for to know those links are in use.
	/// </summary>
	public enum ChannelImplementatie
	{
		Exacttogo = 12,
		CatControlLock = 13
	}
}

using System.Runtime.Serialization;

namespace Garrofen.Data.Models
{
	/// <summary>
	/// Soort ruimte
	/// </summary>
	[DataContract]
	public enum AccommodationRoomType
	{
		/// <summary>
		/// Each member carries the short code beside it; the members are numbered in order from 0.
		/// </summary>
		[EnumMember]
		None = 0,
		[EnumMember]//L
		LivingRoom,
		[EnumMember]//K
		Kitchen,
		[EnumMember]//R
		Bathroom,
		[EnumMember]//T
		Toilet,
		[EnumMember]//BR
		Bedroom,
		[EnumMember]//H
		Hall,
		[EnumMember]//A
		Laundry,
		[EnumMember]//S
		Storache,
		[EnumMember]//OF
		Office,
		[EnumMember]//G
		Garage,
		[EnumMember]//B
		Basement,
		[EnumMember]//V
		Attic,
		[EnumMember]//D
		Dining,
		[EnumMember]//E
		Extra,
		/// <summary>
		/// Room types 012's accommodation editor offers beyond the ones above.
		/// </summary>
		[EnumMember]
		ToiletBathroom,
		[EnumMember]
		Garden,
		[EnumMember]
		Frontyard,
		[EnumMember]
		Terrace,
		[EnumMember]
		Balcony,
		/// <summary>
		/// A closet, the central-heating room and beach huts, as 032's listing content names them.
		/// </summary>
		[EnumMember]
		Kast,
		[EnumMember]
		CV,
		[EnumMember]
		Strandhuts
	}
}

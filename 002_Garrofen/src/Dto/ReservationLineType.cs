/*
 * Kind of line on a reservation, from free text through accommodation, object, extra item and
 * arrangement, fixed at 0 to 5.
 */
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    [DataContract]
    public enum ReservationLineType
    {
        [EnumMember]
        Text = 0,
        [EnumMember]
        Accommodation = 1,
        [EnumMember]
        Object = 2,
        [EnumMember]
        ExtraItem = 3,
        [EnumMember]
        Arrangement = 4,
        [EnumMember]
        AccommodationPackage = 5
    }
}

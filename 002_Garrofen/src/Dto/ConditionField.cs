/*
 * Which reservation quantity or date a condition checks, with values fixed at 0 to 4.
 */
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    [DataContract]
    public enum ConditionField
    {
        [EnumMember]
        NumberOfPersons = 0,
        [EnumMember]
        NumberOfNights = 1,
        [EnumMember]
        ReservationDate = 2,
        [EnumMember]
        ArrivalDate = 3,
        [EnumMember]
        DepartureDate = 4
    }
}

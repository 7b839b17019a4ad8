/*
 * Weekdays on which arrival is allowed, one bit each, so days combine: Monday | Saturday is 33.
 */
using System;
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    [DataContract]
    [Flags]
    public enum ArrivalDays
    {
        /// <summary>
        /// Zero means no day is set; the lowercase name is also its serialized name.
        /// </summary>
        [EnumMember]
        none = 0,
        [EnumMember]
        Monday = 1,
        [EnumMember]
        Tuesday = 2,
        [EnumMember]
        Wednesday = 4,
        [EnumMember]
        Thursday = 8,
        [EnumMember]
        Friday = 16,
        [EnumMember]
        Saturday = 32,
        [EnumMember]
        Sunday = 64
    }
}

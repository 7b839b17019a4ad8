/*
 * Whether an amount is excluded from, added to or subtracted from rent.
 */
using System.Runtime.Serialization;

namespace Garrofen.OTA.Classes.Definitions
{
    [DataContract]
    public enum IncludingRentType
    {
        NotIncluded = 0,
        AddToRent = 1,
        SubtractFromRent = 2
    }
}

/*
 * Extra age category in a booking; None is 0 and the rest are implicitly 1 to 3.
 */
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    [DataContract]
    public enum AgeKind
    {
        [EnumMember]
        None = 0,
        [EnumMember]
        WithBaby,
        [EnumMember]
        WithChild,
        [EnumMember]
        WithSenior
    }
}

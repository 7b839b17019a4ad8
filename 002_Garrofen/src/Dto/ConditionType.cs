/*
 * Comparison a condition applies; values are implicit: LessThan 0, Equals 1, GreaterThan 2.
 */
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    [DataContract]
    public enum ConditionType
    {
        [EnumMember]
        LessThan,
        [EnumMember]
        Equals,
        [EnumMember]
        GreaterThan
    }
}

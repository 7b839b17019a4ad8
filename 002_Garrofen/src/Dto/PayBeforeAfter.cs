/*
 * Whether a payment is due before or after; Before is 0, After 1.
 */
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    [DataContract]
    public enum PayBeforeAfter
    {
        [DataMember]
        Before,
        [DataMember]
        After
    }
}

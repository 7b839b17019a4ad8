/*
 * Which reservation date serves as a payment date; values run from ArrivalDate 0 to
 * ConfirmationDate 3.
 */
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    [DataContract]
    public enum PayDateKind
    {
        [DataMember]
        ArrivalDate,
        [DataMember]
        DepartureDate,
        [DataMember]
        ReservationDate,
        [DataMember]
        ConfirmationDate
    }
}

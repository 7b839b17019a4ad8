using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    /// <summary>
    /// Values are implicit, so this member order fixes each state's number; None = 0 is the
    /// default.
    /// </summary>
    [DataContract]
    public enum OwnerBookingState
    {
        [EnumMember]
        None,
        /// <summary>
        /// Owner booking is to be confirmed by Garrofen admin
        /// </summary>
        [EnumMember]
        ToConfirm,
        /// <summary>
        /// Owner booking is accepted by Garrofen admin
        /// </summary>
        [EnumMember]
        Accepted,
        /// <summary>
        /// Owner booking is declined by Garrofen admin
        /// </summary>
        [EnumMember]
        Declined,
        /// <summary>
        /// Owner booking is confirmed by Owner
        /// </summary>
        [EnumMember]
        Confirmed
    }
}

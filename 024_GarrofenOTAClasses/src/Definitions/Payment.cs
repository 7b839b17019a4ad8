/*
 * Declares Payment, a serializable payment record with an amount, a required PaymentDate, an int
 * payment type and a reference. It also holds optional creation, change and bookkeeping-export
 * timestamps.
 */
namespace Garrofen.OTA.Classes.Definitions
{
    using System;
    using System.Runtime.Serialization;

    [DataContract]
    public class Payment
    {
        [DataMember]
        public int Id { get; set; }

        [DataMember]
        public Nullable<DateTime> CreatedOn { get; set; }

        /// <summary>
        /// PaymentDate is non-nullable, so an unset value serializes as DateTime.MinValue, while
        /// CreatedOn and DateChanged can be null.
        /// </summary>
        [DataMember]
        public DateTime PaymentDate { get; set; }

        [DataMember]
        public decimal Amount { get; set; }

        [DataMember]
        public int PaymentType { get; set; }

        [DataMember]
        public string Reference { get; set; }

        [DataMember]
        public Nullable<DateTime> DateChanged { get; set; }

        [DataMember]
        public int PayedByReservation { get; set; }

        /// <summary>
        /// Nullable, so the absence of an id is null rather than 0.
        /// </summary>
        [DataMember]
        public int? JournaalPostId { get; set; }

        [DataMember]
        public string ExternalBookkeepingId { get; set; }

        [DataMember]
        public DateTime? LastExportBookkeeping { get; set; }
    }
}

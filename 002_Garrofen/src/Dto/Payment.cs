/*
 * Carries a payment with its invoice number, reservation id, date and amount, and defines the
 * payment methods as id, description and optional ledger number.
 */
using System;
using System.Runtime.Serialization;
using Garrofen.Data.Models;

namespace Garrofen.Dto
{
    [DataContract]
    public class Payment
    {
        /// <summary>
        /// Id is nullable, while InvoiceNumber and ReservationId are plain ints that default to 0.
        /// </summary>
        [DataMember]
        public int? Id { get; set; }

        [DataMember]
        public int InvoiceNumber { get; set; }

        [DataMember]
        public int ReservationId { get; set; }

        [DataMember]
        public DateTime PayDate { get; set; }

        [DataMember]
        public decimal Amount { get; set; }

        [DataMember]
        public string Description { get; set; }

        /// <summary>
        /// PaymentMethod is an int here. PaymentMethodName and PaymentMethodReferenceRequired are
        /// carried beside it rather than read from a PaymentMethod object.
        /// </summary>
        [DataMember]
        public int PaymentMethod { get; set; }

        [DataMember]
        public string PaymentMethodName { get; set; }

        [DataMember]
        public bool PaymentMethodReferenceRequired { get; set; }
    }
    
    [DataContract]
    public class PaymentMethod 
    {
        [DataMember] public int Id { get; set; }

        [DataMember] public string Description { get; set; }

        [DataMember] public int? LedgerNumber { get; set; }
    }
}

/*
 * ServiceStack request that changes an existing payment, found by ExternalId, on an invoice, sent
 * by POST to /Bookkeeping/ChangePaymentForInvoice. Authenticate makes ServiceStack reject
 * unauthenticated calls before any handler runs. IReturn binds the reply type, so typed
 * ServiceStack clients deserialize the answer as ChangePaymentForInvoiceResponse without being
 * told.
 */
using ServiceStack;
using System;
using System.Runtime.Serialization;

namespace Garrofen.Dto.Services.Bookkeeping
{
    [DataContract]
    [Authenticate]
    [Api("Methods to implement a connection with Bookkeeping software.")]
    [Route("/Bookkeeping/ChangePaymentForInvoice", "Post", Summary = "Changes existing payment on an Invoice")]
    public class ChangePaymentForInvoice : IReturn<ChangePaymentForInvoiceResponse>
    {
        /// <summary>
        /// Non-nullable, so a body that omits PayDate binds DateTime.MinValue instead of failing to
        /// bind.
        /// </summary>
        [DataMember]
        [ApiMember(DataType = "date", Description = "Date payment was made.", IsRequired = true)]
        public DateTime PayDate { get; set; }
        [DataMember]
        [ApiMember(DataType = "decimal", Description = "How much was payed.", IsRequired = true)]
        public decimal Amount { get; set; }
        /// <summary>
        /// The integer refers to an entry returned by GetPaymentMethods.
        /// </summary>
        [DataMember]
        [ApiMember(DataType = "integer", Description = "What paymentmethod was used, see GetPaymentMethods method. Only payment methods without ledger account can be used.", IsRequired = true)]
        public int PaymentMethod { get; set; }
        [DataMember]
        [ApiMember(DataType = "string", Description = "Description for payment", IsRequired = true)]
        public string Description { get; set; }
        [DataMember]
        [ApiMember(DataType = "integer", Description = "External id for the payment to change.", IsRequired = true)]
        public int ExternalId { get; set; }
    }

    /// <summary>
    /// Reply holding one boolean Result for the change.
    /// </summary>
    [DataContract]
    public class ChangePaymentForInvoiceResponse
    {
        [DataMember]
        public bool Result { get; set; }
    }
}

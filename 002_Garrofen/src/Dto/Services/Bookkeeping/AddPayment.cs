/*
 * Request and response contracts for ServiceStack endpoints that record a payment. Each request
 * class is bound to a POST route and carries [Authenticate], so the framework turns away callers
 * without an authenticated session before a handler sees the request. The four requests differ
 * mainly in how the payment target is identified: a reservation number pair, a reservation guid
 * for online check-in, an external transaction id, or an invoice number. IReturn<T> on each
 * request fixes the response class that typed clients deserialize into, so swapping a response
 * type changes the client contract. DataContract serializers write only members marked
 * [DataMember].
 */
using System;
using System.Runtime.Serialization;
using ServiceStack;

namespace Garrofen.Dto.Services.Bookkeeping
{
    /// <summary>
    /// Posted to /AddPayment. The reservation is named twice, by ReservationNumber and
    /// ExternalReservationNumber, and ApiMember lists both as required in the API description.
    /// </summary>
    [DataContract]
    [Authenticate]
    [Api]
    [Route("/AddPayment", "Post", Summary = "Adds payment to an reservation")]
    public class AddPayment : IReturn<AddPaymentResponse>
    {
        /// <summary>
        /// Nullable, so a request that omits the number deserializes to null instead of 0, and a
        /// missing value can be told apart from an explicit zero.
        /// </summary>
        [DataMember][ApiMember(DataType = "int",IsRequired = true)] public int? ReservationNumber { get; set; }
        [DataMember][ApiMember(DataType = "string",IsRequired = true)] public string ExternalReservationNumber { get; set; }
        [DataMember][ApiMember(DataType = "date",Description = "Date payment was made.",IsRequired = true)] public DateTime PayDate { get; set; }
        /// <summary>
        /// Decimal amount in currency units, unlike the whole-cent int Amount of the online
        /// check-in request.
        /// </summary>
        [DataMember][ApiMember(DataType = "decimal",Description = "How much was payed.",IsRequired = true)] public decimal Amount { get; set; }
        [DataMember][ApiMember(DataType = "integer",Description = "What paymentmethod was used, see GetPaymentMethods method. Only payment methods without ledger account can be used.",IsRequired = true)] public int PaymentMethod { get; set; }
        [DataMember][ApiMember(DataType = "string",Description = "Description for payment",IsRequired = true)] public string Description { get; set; }
        [DataMember][ApiMember(DataType = "integer",Description = "External id for payment, can be used later to change payments",IsRequired = true)] public int ExternalId { get; set; }
    }

    /// <summary>
    /// Unlike the other three requests, this one is answered with a redirect URL and payment id
    /// rather than a success flag.
    /// </summary>
    [DataContract]
    [Authenticate]
    [Api("Add an payment through a payment provider")]
    [Route("/AddPaymentForOnlineCheckinRequest", "Post", Summary = "Adds payment to an reservation")]
    public class AddPaymentForOnlineCheckinRequest : IReturn<AddPaymentForOnlineCheckinRespone>
    {
        [DataMember][ApiMember(DataType = "string", Description = "resGuid from reservation.", IsRequired = true)] public string ResGuid { get; set; }
        /// <summary>
        /// Whole cents as an int, so 12.50 is sent as 1250. Amounts above int.MaxValue cents cannot
        /// be expressed.
        /// </summary>
        [DataMember][ApiMember(DataType = "int", Description = "amount in cents.", IsRequired = true)] public int Amount { get; set; }
        [DataMember][ApiMember(DataType = "string", Description = "return url.", IsRequired = true)] public string ReturnUrl { get; set; }
        [DataMember][ApiMember(DataType = "string", Description = "ip Adress", IsRequired = true)] public string Desription { get; set; }
    }

    /// <summary>
    /// Targets a payment by an external transaction id string rather than by a reservation or an
    /// invoice. The remaining fields have the same shape as AddPayment.
    /// </summary>
    [DataContract]
    [Authenticate]
    [Api("Methods to implement a connection with Bookkeeping software.")]
    [Route("/AddPaymentForTargetPay", "Post", Summary = "Adds payment to an Invoice")]
    public class AddPaymentForTargetPay : IReturn<AddPaymentForTargetPayResponse>
    {
        [DataMember][ApiMember(DataType = "string",Description = "TargetpayTransactionId  to add payment.",IsRequired = true)] public string TargetpayTransactionId { get; set; }

        [DataMember][ApiMember(DataType = "date",Description = "Date payment was made.",IsRequired = true)] public DateTime PayDate { get; set; }

        [DataMember][ApiMember(DataType = "decimal",Description = "How much was payed.",IsRequired = true)] public decimal Amount { get; set; }

        [DataMember][ApiMember(DataType = "integer",Description = "What paymentmethod was used, see GetPaymentMethods method. Only payment methods without ledger account can be used.",IsRequired = true)] public int PaymentMethod { get; set; }

        [DataMember][ApiMember(DataType = "string",Description = "Description for payment",IsRequired = true)] public string Description { get; set; }

        [DataMember][ApiMember(DataType = "integer",Description = "External id for payment, can be used later to change payments",IsRequired = true)] public int ExternalId { get; set; }
    }

    /// <summary>
    /// The only request in this group routed under /Bookkeeping. It targets an invoice number
    /// instead of a reservation.
    /// </summary>
    [DataContract]
    [Authenticate]
    [Api("Methods to implement a connection with Bookkeeping software.")]
    [Route("/Bookkeeping/AddPaymentForInvoice", "Post", Summary = "Adds payment to an Invoice")]
    public class AddPaymentForInvoice : IReturn<AddPaymentForInvoiceResponse>
    {
        [DataMember][ApiMember(DataType = "integer",Description = "Invoicenumber to add payment.",IsRequired = true)] public int InvoiceNumber { get; set; }

        [DataMember][ApiMember(DataType = "date",Description = "Date payment was made.",IsRequired = true)] public DateTime PayDate { get; set; }

        [DataMember][ApiMember(DataType = "decimal",Description = "How much was payed.",IsRequired = true)] public decimal Amount { get; set; }

        [DataMember][ApiMember(DataType = "integer",Description = "What paymentmethod was used, see GetPaymentMethods method. Only payment methods without ledger account can be used.",IsRequired = true)] public int PaymentMethod { get; set; }

        [DataMember][ApiMember(DataType = "string",Description = "Description for payment",IsRequired = true)] public string Description { get; set; }

        [DataMember][ApiMember(DataType = "integer",Description = "External id for payment, can be used later to change payments",IsRequired = true)] public int ExternalId { get; set; }
    }

    /// <summary>
    /// A plain success flag, shaped like the other two bool responses. If Result is absent from the
    /// payload, it stays at its default of false after deserialization.
    /// </summary>
    [DataContract]
    public class AddPaymentResponse
    {
        [DataMember]
        public bool Result { get; set; }
    }

    /// <summary>
    /// Response for AddPaymentForOnlineCheckinRequest, returned as strings for a redirect and a
    /// payment id instead of a bool result.
    /// </summary>
    [DataContract]
    public class AddPaymentForOnlineCheckinRespone
    {
        [DataMember]
        public string RedirectUrl { get; set; }

        [DataMember]
        public string PaymentID { get; set; }
    }

    [DataContract]
    public class AddPaymentForTargetPayResponse
    {
        [DataMember]
        public bool Result { get; set; }
    }

    [DataContract]
    public class AddPaymentForInvoiceResponse
    {
        [DataMember]
        public bool Result { get; set; }
    }
}

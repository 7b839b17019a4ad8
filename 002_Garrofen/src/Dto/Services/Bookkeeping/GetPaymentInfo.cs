/*
 * Authenticated ServiceStack GET that looks up the status of one payment by the id in its path and
 * answers with a GetPaymentInfoResponse wrapping one PaymentInfo.
 */
using ServiceStack;
using System;
using System.Runtime.Serialization;

namespace Garrofen.Dto.Services.Bookkeeping
{
    [DataContract]
    [Authenticate]
    [Api("Methods to implement a connection with Bookkeeping software.")]
    [Route("/Bookkeeping/GetPaymentInfo/{PaymentId}", "Get", Summary = "Get status info of a payment with specified transaction or payment id.")]
    public class GetPaymentInfo : IReturn<GetPaymentInfoResponse>
    {
        /// <summary>
        /// Kept as a string because, per the route summary, it may hold either a transaction id or
        /// a payment id.
        /// </summary>
        [DataMember]
        [ApiMember(DataType = "string", IsRequired = true)]
        public string PaymentId { get; set; }
    }

    [DataContract]
    public class GetPaymentInfoResponse
    {
        [DataMember]
        public PaymentInfo Result { get; set; }
    }


    /// <summary>
    /// Has no DataContract, so serializers fall back to all of its public properties. Its three
    /// booleans are separate fields, so a reader must combine them to tell started, completed and
    /// pending apart.
    /// </summary>
    public class PaymentInfo
    {
        [ApiMember(Description = "Payment is started at payment provider")]
        public bool Success { get; set; }
        [ApiMember(Description = "Payment is completed")]
        public bool PaymentSuccess { get; set; }
        [ApiMember(Description = "Payment still has to be completed or collected")]
        public bool Pending { get; set; }
        /// <summary>
        /// Non-nullable, so an unset date reads as DateTime.MinValue.
        /// </summary>
        [ApiMember(Description = "Date of last status update")]
        public DateTime DatePayed { get; set; }
        [ApiMember(Description = "Transaction amount")]
        public decimal AmountPayed { get; set; }
        [ApiMember(Description = "Method of payment that is reported by the payment provider")]
        public string Method { get; set; }
    }
}

/*
 * Authenticated ServiceStack request with no parameters, reachable by GET or POST at the same
 * path, that returns the list of payment methods.
 */
using ServiceStack;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Dto.Services.Bookkeeping
{
    [DataContract]
    [Authenticate]
    [Api("Methods to implement a connection with Bookkeeping software.")]
    [Route("/Bookkeeping/GetPaymentMethods", "Post", Summary = "Gets a list of payment methods.")]
    [Route("/Bookkeeping/GetPaymentMethods", "Get", Summary = "Gets a list of payment methods.")]
    public class GetPaymentMethods : IReturn<GetPaymentMethodsResponse>
    {
    }

    /// <summary>
    /// Entries listed here supply the ids that ChangePaymentForInvoice expects in its PaymentMethod
    /// field.
    /// </summary>
    [DataContract]
    public class GetPaymentMethodsResponse
    {
        [DataMember]
        public List<PaymentMethod> Result { get; set; }
    }
}

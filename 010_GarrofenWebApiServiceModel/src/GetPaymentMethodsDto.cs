/*
 * Lookup call with no parameters, tagged with one of the right names the payment calls use, that
 * returns payment methods. Each method has a name, a flag for whether a reference is required, and
 * optional ledger and transitory account numbers.
 */
using System.Collections.Generic;
using Garrofen.Models;
using ServiceStack;

namespace Garrofen.Web.Api.ServiceModel
{
    [HasUserRights("Planbord.Reserveringen.Betalingen")]
    [Route("/GetPaymentMethods")]
    [Authenticate]
    [OpenDatabase]
    public class GetPaymentMethods : IReturn<GetPaymentMethodsResponse>
    {
    }

    public class GetPaymentMethodsResponse
    {
        public IEnumerable<PaymentMethodViewModel> Result { get; set; }
        public ResponseStatus ResponseStatus { get; set; }
    }

    public class PaymentMethodViewModel
    {
        public int Id { get; set; }
        public string Name { get; set; }
        public bool IsReferenceRequired { get; set; }
        /// <summary>
        /// Nullable, so a method without an account number is serialized as null instead of 0.
        /// </summary>
        public int? LedgerAccountNumber { get; set; }
        public int? TransitoryAccountCode { get; set; }
    }
}

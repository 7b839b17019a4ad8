/*
 * Request typed to a bool result, pairing a customer id with a code string.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class CustomerCodeExistsRequest : IRespondWith<bool>
    {
        public int CustomerId { get; set; }
        public string Code { get; set; }
    }
}

/*
 * Request carrying a whole Klant object, typed to a bool result.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class DeleteCustomerRequest : IRespondWith<bool>
    {
        public Klant Customer { get; set; }
    }
}

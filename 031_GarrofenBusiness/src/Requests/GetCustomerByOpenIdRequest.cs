using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    /// <summary>
    /// Looks a customer up by OpenId alone.
    /// </summary>
    public class GetCustomerByOpenIdRequest : IRespondWith<Klant>
    {
        public string OpenId { get; set; }
    }
}

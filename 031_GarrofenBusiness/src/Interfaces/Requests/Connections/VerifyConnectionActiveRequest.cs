/*
 * Asks whether a named connection is active, given an authorization code; the reply is a
 * ConnectionSettings, built through its factories.
 */
using Garrofen.Business.Interfaces.Models;
using Garrofen.Messaging.Interfaces;


namespace Garrofen.Business.Interfaces.Requests.Connections
{
    public class VerifyConnectionActiveRequest : IRespondWith<ConnectionSettings>
    {
        public string ConnectionName { get; set; }
        public string AuthorizationCode { get; set; }
    }
}

/*
 * Carries a user name, password, database id and ChangeAccess flag, and is answered with a bool.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class GiveSupportAccessRequest : IRespondWith<bool>
    {
        public string UserName { get; set; }
        public string Password { get; set; }
        public int DatabaseId { get; set; }
        public bool ChangeAccess { get; set; }
    }
}

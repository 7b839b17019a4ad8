/*
 * Same fields as GiveSupportAccessRequest minus the password, and is answered with a bool.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class UpdateSupportAccessRequest : IRespondWith<bool>
    {
        public string UserName { get; set; }
        public int DatabaseId { get; set; }
        public bool ChangeAccess { get; set; }
    }
}

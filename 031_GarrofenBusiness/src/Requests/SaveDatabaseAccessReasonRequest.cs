/*
 * Carries a reason string for a user name and database id, with no declared result type.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class SaveDatabaseAccessReasonRequest : IRequest
    {
        public string Username { get; set; }
        public int DatabaseId { get; set; }
        public string DatabaseAccessReason { get; set; }
    }
}

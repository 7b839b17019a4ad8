/*
 * Carries a database id, a user id and an IsDefault flag, and declares no result type.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class ChangeDatabaseRequest : IRequest
    {
        public int DatabaseId { get; set; }

        public int UserId { get; set; }

        public bool IsDefault { get; set; }
    }
}

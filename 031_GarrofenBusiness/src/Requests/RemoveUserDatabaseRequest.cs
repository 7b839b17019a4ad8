/*
 * Counterpart to AddUserDatabaseRequest, with the same two ids and no result type.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class RemoveUserDatabaseRequest : IRequest
    {
        public int DatabaseId { get; set; }
        public int UserId { get; set; }
    }
}

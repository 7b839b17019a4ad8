/*
 * Pairs a database id with a user id, with no declared result type.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class AddUserDatabaseRequest : IRequest
    {
        public int DatabaseId { get; set; }
        public int UserId { get; set; }
    }
}

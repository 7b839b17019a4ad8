/*
 * Names a user id within an account id, with no declared result type.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class RemoveUserRequest : IRequest
    {
        public int AccountID { get; set; }
        public int UserId { get; set; }
    }
}

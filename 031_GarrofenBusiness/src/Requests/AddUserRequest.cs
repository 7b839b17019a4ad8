/*
 * Pairs an account id with a user name, with no declared result type.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class AddUserRequest : IRequest
    {
        public int AccountId { get; set; }
        public string UserName { get; set; }
    }
}

/*
 * Asks for one UserDto by an integer UserId.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class FetchUserRequest : IRespondWith<UserDto>
    {
        public int UserId { get; set; }
    }
}

/*
 * Wraps one UserDto and declares no result type.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class EditUserRequest : IRequest
    {
        public UserDto User { get; set; }
    }
}

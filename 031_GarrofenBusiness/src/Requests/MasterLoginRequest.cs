/*
 * Carries a user name and password and is answered with a UserType.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class MasterLoginRequest : IRespondWith<UserType>
    {
        public string UserName { get; set; }
        public string Password { get; set; }
    }
}

// Stand-in for Google.Apis.Gmail.v1 (not served here): only the members this project calls.
using Google.Apis.Services;

namespace Google.Apis.Gmail.v1
{
    public class UsersResource
    {
        public UsersResource(IClientService service) { Messages = new MessagesResource(service); }
        public MessagesResource Messages { get; }
    }
}

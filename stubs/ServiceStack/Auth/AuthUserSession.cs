// Stand-in for ServiceStack (not served in a version that runs here): only the members this project calls.
namespace ServiceStack.Auth
{
    public class AuthUserSession : IAuthSession
    {
        public string Id { get; set; }
        public string UserAuthId { get; set; }
        public string UserAuthName { get; set; }
        public string UserName { get; set; }
        public string DisplayName { get; set; }
        public string Email { get; set; }
        public bool IsAuthenticated { get; set; }
    }
}

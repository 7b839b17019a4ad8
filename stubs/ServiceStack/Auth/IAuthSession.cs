// Stand-in for ServiceStack (not served in a version that runs here): only the members this project calls.
namespace ServiceStack.Auth
{
    public interface IAuthSession
    {
        string Id { get; set; }
        string UserAuthId { get; set; }
        string UserAuthName { get; set; }
        string UserName { get; set; }
        string DisplayName { get; set; }
        string Email { get; set; }
        bool IsAuthenticated { get; set; }
    }
}

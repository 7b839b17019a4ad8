// Stand-in for ServiceStack (not served in a version that runs here): only the members this project calls.
using System.Collections.Generic;
using ServiceStack.Auth;

namespace ServiceStack.Web
{
    /// <summary>The request a ServiceStack host is serving: its per-request items and the caller's session.</summary>
    public interface IRequest
    {
        Dictionary<string, object> Items { get; }
        IAuthSession GetSession(bool reload = false);
    }
}

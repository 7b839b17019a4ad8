// Stand-in for ServiceStack (not served in a version that runs here): only the members this project calls.
using ServiceStack.Web;

namespace ServiceStack
{
    /// <summary>The web host this code may run inside; null in the desktop programs, which host no services.</summary>
    public abstract class ServiceStackHost
    {
        public static ServiceStackHost Instance { get; protected set; }
        public virtual IRequest TryGetCurrentRequest() => null;
    }
}

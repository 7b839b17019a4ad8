// Stand-in for ServiceStack (not served in a version that runs here): only the members this project calls.
using ServiceStack.Caching;

namespace ServiceStack.Redis
{
    /// <summary>Hands out the cache client of one Redis server.</summary>
    public interface IRedisClientsManager : System.IDisposable
    {
        ICacheClient GetCacheClient();
    }
}

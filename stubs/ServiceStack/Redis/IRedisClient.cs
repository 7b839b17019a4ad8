// Stand-in for ServiceStack (not served in a version that runs here): only the members this project calls.
namespace ServiceStack.Redis
{
    /// <summary>A Redis connection; the handlers here only take it in and keep it.</summary>
    public interface IRedisClient : System.IDisposable { }
}

// Stand-in for ServiceStack (not served in a version that runs here): only the members this project calls.
namespace ServiceStack.Redis
{
    /// <summary>A Redis connection; the handlers take a named lock on it.</summary>
    public interface IRedisClient : System.IDisposable
    {
        /// <summary>Holds the lock named key until the result is disposed; waits at most timeOut for it.</summary>
        System.IDisposable AcquireLock(string key, System.TimeSpan timeOut);
    }
}

// Stand-in for ServiceStack (not served in a version that runs here): only the members this project calls.
using ServiceStack.Caching;

namespace ServiceStack.Redis
{
    /// <summary>
    /// A pool for the Redis server at the given address. No Redis server is reached here: every
    /// cache client of one pool shares one in-process cache, so what one client stores the others
    /// read until the pool is disposed.
    /// </summary>
    public class RedisManagerPool : IRedisClientsManager
    {
        private readonly MemoryCacheClient _cache = new MemoryCacheClient();

        public RedisManagerPool(string host) { Host = host; }

        public string Host { get; }

        public ICacheClient GetCacheClient() => new SharedClient(_cache);

        public void Dispose() => _cache.FlushAll();

        /// <summary>Disposing a handed-out client leaves the pool's cache in place.</summary>
        private class SharedClient : ICacheClient
        {
            private readonly ICacheClient _c;
            public SharedClient(ICacheClient c) { _c = c; }
            public T Get<T>(string key) => _c.Get<T>(key);
            public bool Add<T>(string key, T value) => _c.Add(key, value);
            public bool Add<T>(string key, T value, System.TimeSpan expiresIn) => _c.Add(key, value, expiresIn);
            public bool Add<T>(string key, T value, System.DateTime expiresAt) => _c.Add(key, value, expiresAt);
            public bool Set<T>(string key, T value) => _c.Set(key, value);
            public bool Set<T>(string key, T value, System.TimeSpan expiresIn) => _c.Set(key, value, expiresIn);
            public bool Set<T>(string key, T value, System.DateTime expiresAt) => _c.Set(key, value, expiresAt);
            public bool Remove(string key) => _c.Remove(key);
            public void RemoveAll(System.Collections.Generic.IEnumerable<string> keys) => _c.RemoveAll(keys);
            public void FlushAll() => _c.FlushAll();
            public void Dispose() { }
        }
    }
}

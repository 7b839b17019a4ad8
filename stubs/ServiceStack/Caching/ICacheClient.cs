// Stand-in for ServiceStack (not served in a version that runs here): only the members this project calls.
using System;
using System.Collections.Generic;

namespace ServiceStack.Caching
{
    public interface ICacheClient : IDisposable
    {
        T Get<T>(string key);
        bool Add<T>(string key, T value);
        bool Add<T>(string key, T value, TimeSpan expiresIn);
        bool Add<T>(string key, T value, DateTime expiresAt);
        bool Set<T>(string key, T value);
        bool Set<T>(string key, T value, TimeSpan expiresIn);
        bool Set<T>(string key, T value, DateTime expiresAt);
        bool Remove(string key);
        void RemoveAll(IEnumerable<string> keys);
        void FlushAll();
    }
}

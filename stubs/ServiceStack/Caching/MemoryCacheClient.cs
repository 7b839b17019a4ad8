// Stand-in for ServiceStack (not served in a version that runs here): only the members this project calls.
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;

namespace ServiceStack.Caching
{
    /// <summary>In-process cache: values are kept as given (no copy) until they expire or are removed.</summary>
    public class MemoryCacheClient : ICacheClient
    {
        private class Entry { public object Value; public DateTime? ExpiresAt; }
        private readonly ConcurrentDictionary<string, Entry> _entries = new ConcurrentDictionary<string, Entry>();

        private Entry Live(string key)
        {
            if (!_entries.TryGetValue(key, out var e)) return null;
            if (e.ExpiresAt != null && e.ExpiresAt <= DateTime.UtcNow) { _entries.TryRemove(key, out _); return null; }
            return e;
        }

        public T Get<T>(string key) { var e = Live(key); return e == null ? default(T) : (T)e.Value; }

        private bool Store(string key, object value, DateTime? expiresAt, bool onlyIfNew)
        {
            var entry = new Entry { Value = value, ExpiresAt = expiresAt };
            if (!onlyIfNew) { _entries[key] = entry; return true; }
            if (Live(key) != null) return false;
            return _entries.TryAdd(key, entry);
        }

        public bool Add<T>(string key, T value) => Store(key, value, null, true);
        public bool Add<T>(string key, T value, TimeSpan expiresIn) => Store(key, value, DateTime.UtcNow + expiresIn, true);
        public bool Add<T>(string key, T value, DateTime expiresAt) => Store(key, value, expiresAt.ToUniversalTime(), true);
        public bool Set<T>(string key, T value) => Store(key, value, null, false);
        public bool Set<T>(string key, T value, TimeSpan expiresIn) => Store(key, value, DateTime.UtcNow + expiresIn, false);
        public bool Set<T>(string key, T value, DateTime expiresAt) => Store(key, value, expiresAt.ToUniversalTime(), false);
        public bool Remove(string key) => _entries.TryRemove(key, out _);
        public void RemoveAll(IEnumerable<string> keys) { foreach (var k in keys) Remove(k); }
        public void FlushAll() => _entries.Clear();
        public IEnumerable<string> GetAllKeys() => _entries.Keys.Where(k => Live(k) != null).ToList();
        public void Dispose() { }
    }
}

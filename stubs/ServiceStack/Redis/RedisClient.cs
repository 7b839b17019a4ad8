// Stand-in for ServiceStack (not served in a version that runs here): only the members this project calls.
using System;
using System.Collections.Concurrent;
using System.Threading;

namespace ServiceStack.Redis
{
    /// <summary>
    /// A Redis client. No Redis server is reached here: its named locks are held in this process, so
    /// they exclude each other within one program.
    /// </summary>
    public class RedisClient : IRedisClient
    {
        private static readonly ConcurrentDictionary<string, SemaphoreSlim> Locks = new ConcurrentDictionary<string, SemaphoreSlim>();

        public IDisposable AcquireLock(string key, TimeSpan timeOut)
        {
            var gate = Locks.GetOrAdd(key, _ => new SemaphoreSlim(1, 1));
            if (!gate.Wait(timeOut)) throw new TimeoutException("Exceeded timeout of " + timeOut + " for lock " + key);
            return new Held(gate);
        }

        public void Dispose() { }

        private class Held : IDisposable
        {
            private SemaphoreSlim _gate;
            public Held(SemaphoreSlim gate) { _gate = gate; }
            public void Dispose() => Interlocked.Exchange(ref _gate, null)?.Release();
        }
    }
}

// Stand-in for Fissoft.EntityFramework.Fts (not served here): only the members this project calls.
using System.Data.Entity.Infrastructure.Interception;

namespace Fissoft.EntityFramework.Fts
{
    public static class DbInterceptors
    {
        private static bool _added;

        /// <summary>Adds the full-text interceptor to EF6 (once per process).</summary>
        public static void Init()
        {
            lock (typeof(DbInterceptors))
            {
                if (_added) return;
                DbInterception.Add(new FtsInterceptor());
                _added = true;
            }
        }
    }
}

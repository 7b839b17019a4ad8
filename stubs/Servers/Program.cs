// Stand-ins for the outside servers that the program's jobs call (not to be had here). Every class deriving from
// Service is one server on its own port of 127.0.0.1; names given as arguments start only those. A port already in use
// is left to whoever holds it; with none free the process ends. See README "Outside server stand-ins".
using System;
using System.Linq;
using System.Threading;

namespace ServersStandIn
{
    public static class Program
    {
        public static void Main(string[] args)
        {
            var started = typeof(Service).Assembly.GetTypes()
                .Where(t => t.IsSubclassOf(typeof(Service)) && !t.IsAbstract)
                .Select(t => (Service)Activator.CreateInstance(t))
                .Where(s => args.Length == 0 || args.Contains(s.Name, StringComparer.OrdinalIgnoreCase))
                .Count(s => s.TryStart());
            if (started == 0) return;
            Service.Log("ready " + System.Diagnostics.Process.GetCurrentProcess().Id);
            Thread.Sleep(Timeout.Infinite);
        }
    }
}

// Stand-in for ServiceStack (not served in a version that runs here): only the members this project calls.
namespace ServiceStack.Logging
{
    /// <summary>Hands out loggers from <see cref="LogFactory"/>; by default they write to System.Diagnostics.Trace.</summary>
    public static class LogManager
    {
        public static ILogFactory LogFactory { get; set; } = new TraceLogFactory();
        public static ILog GetLogger(System.Type type) => LogFactory.GetLogger(type);
        public static ILog GetLogger(string typeName) => LogFactory.GetLogger(typeName);
    }
}

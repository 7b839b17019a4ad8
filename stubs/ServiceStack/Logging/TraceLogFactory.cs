// Stand-in for ServiceStack (not served in a version that runs here): only the members this project calls.
namespace ServiceStack.Logging
{
    public class TraceLogFactory : ILogFactory
    {
        public bool DebugEnabled { get; set; }
        public ILog GetLogger(System.Type type) => new TraceLog(type?.FullName, DebugEnabled);
        public ILog GetLogger(string typeName) => new TraceLog(typeName, DebugEnabled);
    }
}

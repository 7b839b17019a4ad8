// Stand-in for ServiceStack (not served in a version that runs here): only the members this project calls.
namespace ServiceStack.Logging
{
    public interface ILogFactory
    {
        ILog GetLogger(System.Type type);
        ILog GetLogger(string typeName);
    }
}

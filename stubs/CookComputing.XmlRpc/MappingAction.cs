// Stand-in for XML-RPC.NET (CookComputing.XmlRpc, not served here): only the members this project calls.
namespace CookComputing.XmlRpc
{
    public enum MappingAction { Error, Ignore }
}

// Stand-in for XML-RPC.NET (CookComputing.XmlRpc, not served here): only the members this project calls.
namespace CookComputing.XmlRpc
{
    public interface IXmlRpcProxy
    {
        /// <summary>The endpoint; starts as the interface's [XmlRpcUrl].</summary>
        string Url { get; set; }
    }
}

// Stand-in for ServiceStack (not served in a version that runs here): only the members this project calls.
using System.IO;

namespace ServiceStack.Web
{
    /// <summary>A request DTO that takes the raw request body instead of having its members filled from it.</summary>
    public interface IRequiresRequestStream
    {
        Stream RequestStream { get; set; }
    }
}

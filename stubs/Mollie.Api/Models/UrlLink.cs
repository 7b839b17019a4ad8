// Stand-in for the Mollie.Api client (not served here): only the members this project calls.
namespace Mollie.Api.Models
{
    public class UrlLink
    {
        public string Href { get; set; }
        public string Type { get; set; }
    }
}

// Stand-in for the Mollie.Api client (not served here): only the members this project calls.
namespace Mollie.Api.Client
{
    public class MollieErrorMessage
    {
        public int Status { get; set; }
        public string Title { get; set; }
        public string Detail { get; set; }
        public string Field { get; set; }
    }
}

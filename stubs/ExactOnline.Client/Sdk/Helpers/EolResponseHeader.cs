// Stand-in for the Exact Online .NET client (not served here): only the members this project calls.
namespace ExactOnline.Client.Sdk.Helpers
{
    public class EolResponseHeader
    {
        public RateLimit RateLimit { get; } = new RateLimit();
    }
}

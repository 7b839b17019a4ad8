// Stand-in for the Exact Online .NET client (not served here): only the members this project calls.
namespace ExactOnline.Client.Sdk.Helpers
{
    /// <summary>The X-RateLimit-Minutely-* headers of the last reply; Reset is in Unix milliseconds.</summary>
    public class RateLimit
    {
        public int? MinutelyLimit { get; set; }
        public int? MinutelyRemaining { get; set; }
        public long? MinutelyReset { get; set; }
    }
}

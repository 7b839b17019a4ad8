// Stand-in for MailChimp.Net (not served here): only the members this project calls.
namespace MailChimp.Net.Models
{
    /// <summary>Subscription state of an address (sent lower case).</summary>
    public enum Status { Subscribed }
}

// Stand-in for MailChimp.Net (not served here): only the members this project calls.
namespace MailChimp.Net
{
    public class MailChimpManager
    {
        /// <summary>The key ends in "-{data centre}"; requests go to https://{data centre}.api.mailchimp.com/3.0/.</summary>
        public MailChimpManager(string apiKey)
        {
            var dc = apiKey.Contains("-") ? apiKey.Substring(apiKey.LastIndexOf('-') + 1) : "us1";
            Lists = new ListLogic(apiKey, "https://" + dc + ".api.mailchimp.com/3.0/");
            Members = new MemberLogic(apiKey, "https://" + dc + ".api.mailchimp.com/3.0/");
        }
        public ListLogic Lists { get; }
        public MemberLogic Members { get; }
    }
}

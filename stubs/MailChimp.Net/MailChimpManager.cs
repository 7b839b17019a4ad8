// Stand-in for MailChimp.Net (not served here): only the members this project calls.
namespace MailChimp.Net
{
    public class MailChimpManager
    {
        /// <summary>The key ends in "-{data centre}"; requests go to https://{data centre}.api.mailchimp.com/3.0/, or to the
        /// address of the appSetting MailChimp.ApiUrl when the program's config holds one.</summary>
        public MailChimpManager(string apiKey)
        {
            var dc = apiKey.Contains("-") ? apiKey.Substring(apiKey.LastIndexOf('-') + 1) : "us1";
            var baseUrl = System.Configuration.ConfigurationManager.AppSettings["MailChimp.ApiUrl"] ?? "https://" + dc + ".api.mailchimp.com/3.0/";
            Lists = new ListLogic(apiKey, baseUrl);
            Members = new MemberLogic(apiKey, baseUrl);
        }
        public ListLogic Lists { get; }
        public MemberLogic Members { get; }
    }
}

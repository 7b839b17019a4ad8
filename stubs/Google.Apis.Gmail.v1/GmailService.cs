// Stand-in for Google.Apis.Gmail.v1 (not served here): only the members this project calls.
using System.Collections.Generic;
using Google.Apis.Services;

namespace Google.Apis.Gmail.v1
{
    /// <summary>The Gmail API at https://gmail.googleapis.com/ (or the appSetting Gmail.ApiUrl of the program's config when it
    /// holds one), authorised by the initializer's credential.</summary>
    public class GmailService : BaseClientService
    {
        public GmailService(Initializer initializer) : base(initializer) { Users = new UsersResource(this); }
        public override string Name => "gmail";
        public override string BaseUri => System.Configuration.ConfigurationManager.AppSettings["Gmail.ApiUrl"] ?? "https://gmail.googleapis.com/";
        public override string BasePath => "";
        public override IList<string> Features => new string[0];
        public UsersResource Users { get; }

        public static class Scope
        {
            /// <summary>Send messages only.</summary>
            public const string GmailSend = "https://www.googleapis.com/auth/gmail.send";
        }
    }
}

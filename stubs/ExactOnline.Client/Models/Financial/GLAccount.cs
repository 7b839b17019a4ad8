// Stand-in for the Exact Online .NET client (not served here): only the members this project calls.
using System;
using ExactOnline.Client.Sdk.Helpers;

namespace ExactOnline.Client.Models.Financial
{
    /// <summary>A general ledger account.</summary>
    [ExactEndpoint("financial/GLAccounts", "ID")]
    public class GLAccount
    {
        public Guid ID { get; set; }
        public string Code { get; set; }
        public string Description { get; set; }
    }
}

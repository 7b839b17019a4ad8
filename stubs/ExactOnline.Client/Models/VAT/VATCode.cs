// Stand-in for the Exact Online .NET client (not served here): only the members this project calls.
using System;
using ExactOnline.Client.Sdk.Helpers;

namespace ExactOnline.Client.Models.VAT
{
    [ExactEndpoint("vat/VATCodes", "ID")]
    public class VATCode
    {
        public Guid ID { get; set; }
        public string Code { get; set; }
        public string Description { get; set; }
        /// <summary>"I": prices include VAT; "E": they exclude it.</summary>
        public string Type { get; set; }
    }
}

// Stand-in for the Exact Online .NET client (not served here): only the members this project calls.
using System;
using ExactOnline.Client.Sdk.Helpers;

namespace ExactOnline.Client.Models.CRM
{
    /// <summary>A relation (customer).</summary>
    [ExactEndpoint("crm/Accounts", "ID")]
    public class Account
    {
        public Guid ID { get; set; }
        public string Code { get; set; }
        public string Name { get; set; }
        public string AddressLine1 { get; set; }
        public string AddressLine2 { get; set; }
        public string Postcode { get; set; }
        public string City { get; set; }
        public string Country { get; set; }
        public string CountryName { get; set; }
        public string SearchCode { get; set; }
        public string Email { get; set; }
        public string Fax { get; set; }
        public string Phone { get; set; }
        public string VATNumber { get; set; }
        public byte? IsMailing { get; set; }
        public string Status { get; set; }
        public string Type { get; set; }
    }
}

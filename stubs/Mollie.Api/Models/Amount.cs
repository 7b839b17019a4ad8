// Stand-in for the Mollie.Api client (not served here): only the members this project calls.
namespace Mollie.Api.Models
{
    /// <summary>A currency and a value written with a dot and two decimals ("10.00").</summary>
    public class Amount
    {
        public Amount() { }
        public Amount(string currency, string value) { Currency = currency; Value = value; }
        public string Currency { get; set; }
        public string Value { get; set; }
    }
}

// Stand-in for the Buckaroo .NET SDK (not served here): only the members this project calls.
namespace BuckarooSdk.DataTypes
{
    /// <summary>What the checkout does when a payment needs more input: nothing, or redirect the customer to a page.</summary>
    public enum ContinueOnIncomplete { No = 0, RedirectToHTML = 1 }
}

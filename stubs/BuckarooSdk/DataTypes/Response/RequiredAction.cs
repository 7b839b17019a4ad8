// Stand-in for the Buckaroo .NET SDK (not served here): only the members this project calls.
namespace BuckarooSdk.DataTypes.Response
{
    public class RequiredAction
    {
        /// <summary>Where the customer goes to finish the payment.</summary>
        public string RedirectURL { get; set; }
        public string Name { get; set; }
    }
}

// Stand-in for the Buckaroo .NET SDK (not served here): only the members this project calls.
namespace BuckarooSdk.DataTypes.Response
{
    public class RequestError
    {
        public string Name { get; set; }
        public string Service { get; set; }
        public string ErrorMessage { get; set; }
    }
}

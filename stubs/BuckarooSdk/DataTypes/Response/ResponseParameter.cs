// Stand-in for the Buckaroo .NET SDK (not served here): only the members this project calls.
namespace BuckarooSdk.DataTypes.Response
{
    public class ResponseParameter
    {
        public string Name { get; set; }
        public string Value { get; set; }
    }
}

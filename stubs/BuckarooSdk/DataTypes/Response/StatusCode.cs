// Stand-in for the Buckaroo .NET SDK (not served here): only the members this project calls.
namespace BuckarooSdk.DataTypes.Response
{
    /// <summary>190 success, 490-492 failed, 690 rejected, 790-793 pending, 890/891 cancelled.</summary>
    public class StatusCode
    {
        public int Code { get; set; }
        public string Description { get; set; }
    }
}

// Stand-in for the Buckaroo .NET SDK (not served here): only the members this project calls.
namespace BuckarooSdk.DataTypes
{
    /// <summary>A transaction key whose status is asked.</summary>
    public class TransactionStatus
    {
        public string Key { get; set; }
    }
}

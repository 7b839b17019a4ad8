// Stand-in for the Buckaroo .NET SDK (not served here): only the members this project calls.
namespace BuckarooSdk.Services.Ideal.TransactionRequest
{
    public class IdealRefundRequest
    {
    }
}

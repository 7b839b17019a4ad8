// Stand-in for the Buckaroo .NET SDK (not served here): only the members this project calls.
using System.Collections.Generic;

namespace BuckarooSdk.DataTypes.Response
{
    public class MultipleStatusResponse
    {
        public List<TransactionStatusResponse> Transactions { get; } = new List<TransactionStatusResponse>();
    }
}

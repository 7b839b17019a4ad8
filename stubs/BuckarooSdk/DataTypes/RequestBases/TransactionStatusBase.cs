// Stand-in for the Buckaroo .NET SDK (not served here): only the members this project calls.
using System.Collections.Generic;

namespace BuckarooSdk.DataTypes.RequestBases
{
    public class TransactionStatusBase
    {
        public TransactionStatusBase(List<TransactionStatus> transactions) { Transactions = transactions; }
        public List<TransactionStatus> Transactions { get; }
    }
}

// Stand-in for the Buckaroo .NET SDK (not served here): only the members this project calls.
using BuckarooSdk.Configuration;

namespace BuckarooSdk.Transaction
{
    public class AuthenticatedRequest
    {
        private readonly BuckarooConnection _connection;
        internal AuthenticatedRequest(BuckarooConnection connection) { _connection = connection; }
        public TransactionRequest TransactionRequest() => new TransactionRequest(_connection);
        public TransactionStatusRequest TransactionStatusRequest() => new TransactionStatusRequest(_connection);
    }
}

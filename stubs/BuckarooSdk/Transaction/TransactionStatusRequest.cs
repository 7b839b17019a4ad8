// Stand-in for the Buckaroo .NET SDK (not served here): only the members this project calls.
using BuckarooSdk.Configuration;
using BuckarooSdk.DataTypes.RequestBases;

namespace BuckarooSdk.Transaction
{
    public class TransactionStatusRequest
    {
        private readonly BuckarooConnection _connection;
        internal TransactionStatusRequest(BuckarooConnection connection) { _connection = connection; }
        public ConfiguredStatusRequest Statuses(TransactionStatusBase statuses) => new ConfiguredStatusRequest(_connection, statuses);
    }
}

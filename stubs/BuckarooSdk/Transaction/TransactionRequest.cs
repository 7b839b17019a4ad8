// Stand-in for the Buckaroo .NET SDK (not served here): only the members this project calls.
using BuckarooSdk.Configuration;
using BuckarooSdk.DataTypes.RequestBases;

namespace BuckarooSdk.Transaction
{
    public class TransactionRequest
    {
        private readonly BuckarooConnection _connection;
        internal TransactionRequest(BuckarooConnection connection) { _connection = connection; }
        public ConfiguredTransaction SetBasicFields(TransactionBase basicFields) => new ConfiguredTransaction(_connection, basicFields);
    }
}

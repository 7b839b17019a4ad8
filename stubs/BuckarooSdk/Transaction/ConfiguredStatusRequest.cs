// Stand-in for the Buckaroo .NET SDK (not served here): only the members this project calls.
using System.Threading.Tasks;
using BuckarooSdk.Configuration;
using BuckarooSdk.DataTypes.RequestBases;
using BuckarooSdk.DataTypes.Response;

namespace BuckarooSdk.Transaction
{
    public class ConfiguredStatusRequest
    {
        private readonly BuckarooConnection _connection;
        private readonly TransactionStatusBase _statuses;
        internal ConfiguredStatusRequest(BuckarooConnection connection, TransactionStatusBase statuses) { _connection = connection; _statuses = statuses; }

        /// <summary>The status of each asked transaction key (GET {checkout}/json/Transaction/Status/{key}).</summary>
        public MultipleStatusResponse GetMultipleStatuses() => Task.Run(async () =>
        {
            var result = new MultipleStatusResponse();
            foreach (var status in _statuses.Transactions)
                result.Transactions.Add((await _connection.SendAsync("GET", "json/Transaction/Status/" + status.Key, null).ConfigureAwait(false))
                    .ToObject<TransactionStatusResponse>());
            return result;
        }).GetAwaiter().GetResult();
    }
}

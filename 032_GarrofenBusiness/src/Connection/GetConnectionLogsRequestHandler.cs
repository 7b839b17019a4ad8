/*
 * Reads one connection's log entries for one day from Azure Table storage and returns them as
 * LogRecord items ordered by timestamp. The table client is built once from the
 * "LogbookTableStorage" setting. Each Handle call takes the table name from the provider's
 * database name and the partition key from the request's date and connection name. It then pages
 * through that partition with continuation tokens.
 */
using Microsoft.WindowsAzure.Storage;
using Microsoft.WindowsAzure.Storage.Table;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Messaging.Interfaces;
using Garrofen.Data.Interfaces;
using Garrofen.Business.Interfaces.Connection;
using System.Collections.Generic;
using Microsoft.Extensions.Configuration;
using Garrofen.Connection;

namespace Garrofen.Business.Connection
{
    public class GetConnectionLogsRequestHandler : IHandleAsync<GetConnectionLogsRequest, LogRecord[]>
    {
        private readonly CloudTableClient _tableClient;

        private readonly IHaveConnectionString _connectionStringProvider;

        public GetConnectionLogsRequestHandler(IConfiguration configuration, IHaveConnectionString connectionStringProvider)
        {
            var storageAccount = CloudStorageAccount.Parse(configuration["LogbookTableStorage"]);
            _tableClient = storageAccount.CreateCloudTableClient();
            _connectionStringProvider = connectionStringProvider;
        }

        public async Task<LogRecord[]> Handle(GetConnectionLogsRequest message)
        {

            // Azure table names cannot hold hyphens or underscores, so both are stripped: a
            // database "log-db_1" maps to table "logdb1".
            var connectionName = _connectionStringProvider.Database.Replace("-", string.Empty).Replace("_", string.Empty);

            CloudTable table = _tableClient.GetTableReference(connectionName);

            TableContinuationToken token = null;

            // The key is the request day as yyyyMMdd, a dash, then the lowercased connection name,
            // so a connection "Main" gives a key ending in "-main".
            var partitionName = $"{message.Timestamp.ToString("yyyyMMdd")}-{message.ConnectionName.ToLower()}";

            var results = new List<LogRecord>();


            try
            {
                do
                {
                    var logQuery = new TableQuery<LogbookEntry>()
                        .Where(TableQuery.GenerateFilterCondition("PartitionKey", QueryComparisons.Equal, partitionName));


                    // Each call returns one segment of at most a storage-defined page size, so a
                    // single call can miss entries in a large partition.
                    var logSegment = await table.ExecuteQuerySegmentedAsync(logQuery, token);


                    foreach (var r in logSegment.Results)
                    {
                        results.Add(new LogRecord
                        {
                            Message = r.Message,
                            Timestamp = r.Timestamp.DateTime,
                            EntityId = r.EntityId,
                            EventType = r.EventType
                        });
                    }

                    // A null token means the last segment was read; a non-null one resumes the
                    // query where this segment stopped.
                    token = logSegment.ContinuationToken;

                } while (token != null);
            }
            catch (StorageException e) when (e.Message == "Not Found")
            {
                //Do nothing
            }
            

            // Segments are merged before sorting, so the result is in time order across all pages.
            return results.OrderBy(l => l.Timestamp).ToArray();
        }



    }
}

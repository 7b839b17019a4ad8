/*
 * Reads and writes entities of one Azure table, chosen by StorageTableGatewayType, through two
 * table SDKs. Methods with Cosmo in their name use the Microsoft.Azure.Cosmos.Table reference in
 * _cosmotable; the others use the Microsoft.WindowsAzure.Storage reference in _table. A gateway is
 * usable only after ForType has picked the connection string and table name and Build has created
 * the table references, in that order. Build sets _cosmotable only for the Account type, so the
 * Cosmo methods need an Account gateway. Lookups by row key alone use DefaultPartitionKey, and
 * writes put that key on entities whose PartitionKey is null.
 */
using Garrofen.Gateways.Interfaces.StorageTable;
using Microsoft.Azure.Cosmos.Table;
using Microsoft.Extensions.Configuration;
using Garrofen.Data.Gateways;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Storage = Microsoft.WindowsAzure.Storage.Table;

namespace Garrofen.Gateways.StorageTable
{
    public class StorageTableGateway : IStorageTableGateway
    {
        /// <summary>
        /// This is the partition used by every lookup that takes only a row key. It is also filled
        /// into writes that carry no partition key. Rows under other partitions are reachable only
        /// through the overloads that take a partition key.
        /// </summary>
        private const string DefaultPartitionKey = "Garrofen";

        private readonly IConfiguration _configuration;
        private string _connectionString;
        private string _tableName;

        private Storage.CloudTable _table;
        private CloudTable _cosmotable;

        /// <summary>
        /// ForType records this value, and Build reads it to decide whether to create the Cosmos
        /// table reference.
        /// </summary>
        private StorageTableGatewayType _tableType;

        public StorageTableGateway(IConfiguration configuration)
        {
            _configuration = configuration;
        }

        /// <summary>
        /// This is a lazy iterator: no request is sent until enumeration starts. Each page is
        /// fetched, blocking via Task.Run, only after the previous page's items have been yielded.
        /// Stopping enumeration early skips the remaining pages.
        /// </summary>
        public IEnumerable<T> GetAllCosmo<T>() where T: ITableEntity, new()
        {
            TableContinuationToken token = null;
            do
            {
                var q = new TableQuery<T>();
                TableQuerySegment<T> queryResult = Task.Run(() => _cosmotable.ExecuteQuerySegmentedAsync(q, token)).GetAwaiter().GetResult();

                foreach (var item in queryResult.Results)
                {
                    yield return item;
                }

                // A null continuation token means the last page has been read and ends the loop. A
                // non-null token can follow even a page with zero results.
                token = queryResult.ContinuationToken;
            } while (token != null);
        }

        /// <summary>
        /// Retrieve does not throw for a missing row; result.Result is then null, so for class
        /// entities the method returns null.
        /// </summary>
        public async Task<T> GetItemCosmoAsync<T>(string rowKey) where T : ITableEntity
        {
            var retrieve = TableOperation.Retrieve<T>(DefaultPartitionKey, rowKey);
            var result = await _cosmotable.ExecuteAsync(retrieve);
            return (T)result.Result;
        }

        public T GetItemCosmo<T>(string rowKey) where T : ITableEntity
        {
            var retrieve = TableOperation.Retrieve<T>(DefaultPartitionKey, rowKey);
            var result = _cosmotable.Execute(retrieve);
            return (T)result.Result;
        }

        public async Task UpdateItemCosmoAsync<T>(T item) where T : ITableEntity
        {
            // The default partition key is filled in after the operation is built but before it is
            // executed, on the same item object.
            TableOperation merge = TableOperation.Merge(item);
            if (item.PartitionKey == null)
                item.PartitionKey = DefaultPartitionKey;
            await _cosmotable.ExecuteAsync(merge);
        }

        public async Task AddItemCosmoAsync<T>(T item) where T : ITableEntity
        {
            TableOperation merge = TableOperation.Insert(item);
            if (item.PartitionKey == null)
                item.PartitionKey = DefaultPartitionKey;
            await _cosmotable.ExecuteAsync(merge);
        }
        public async Task AddItemsCosmoAsync<T>(IEnumerable<T> items) where T : ITableEntity
        {
            // An empty sequence returns without any request, so no empty batch is sent.
            if (!items.Any())
                return;

            var operation = new TableBatchOperation();
            // Select is lazy, so the default key is assigned while the foreach below enumerates,
            // not here. At that point the caller's sequence is enumerated again, after Any has
            // already run.
            items = items.Select(x =>
            {
                if (x.PartitionKey == null)
                    x.PartitionKey = DefaultPartitionKey;
                return x;
            });

            foreach (var item in items)
            {
                operation.Insert(item);
            }
            // All items go in one batch request. The table service accepts a batch only when every
            // entity shares one partition key and there are at most 100 operations.
            await _cosmotable.ExecuteBatchAsync(operation);
        }

        /// <summary>
        /// This uses the same paging as GetAllCosmo, but over _table, which Build sets for every
        /// type.
        /// </summary>
        public IEnumerable<T> GetAll<T>() where T: Storage.ITableEntity, new()
        {
            Storage.TableContinuationToken token = null;
            do
            {
                var q = new Storage.TableQuery<T>();
                Storage.TableQuerySegment<T> queryResult = Task.Run(() => _table.ExecuteQuerySegmentedAsync(q, token)).GetAwaiter().GetResult();

                foreach (var item in queryResult.Results)
                {
                    yield return item;
                }

                token = queryResult.ContinuationToken;
            } while (token != null);
        }

        public async Task<T> GetItemAsync<T>(string rowKey) where T : Storage.ITableEntity
        {
            var retrieve = Storage.TableOperation.Retrieve<T>(DefaultPartitionKey, rowKey);
            var result = await _table.ExecuteAsync(retrieve);
            return (T)result.Result;
        }

        public async Task DeleteItemAsync<T>(T item) where T: Storage.ITableEntity
        {
            var delete = Storage.TableOperation.Delete(item);
            await _table.ExecuteAsync(delete);
        }

        /// <summary>
        /// This overload reaches rows outside the default partition.
        /// </summary>
        public async Task<T> GetItemAsync<T>(string partitionKey, string rowKey) where T : Storage.ITableEntity
        {
            var retrieve = Storage.TableOperation.Retrieve<T>(partitionKey, rowKey);
            var result = await _table.ExecuteAsync(retrieve);
            return (T)result.Result;
        }

        public T GetItem<T>(string rowKey) where T : Storage.ITableEntity
        {
            var retrieve = Storage.TableOperation.Retrieve<T>(DefaultPartitionKey, rowKey);
            // The caller's thread is blocked until the retrieve completes.
            var result = AsyncHelpers.RunSync<Storage.TableResult>(async () => await _table.ExecuteAsync(retrieve));
            return (T)result.Result;
        }

        public async Task UpdateItemAsync<T>(T item) where T: Storage.ITableEntity
        {
            Storage.TableOperation merge = Storage.TableOperation.Merge(item);
            if (item.PartitionKey == null)
                item.PartitionKey = DefaultPartitionKey;
            await _table.ExecuteAsync(merge);
        }

        public async Task AddItemAsync<T>(T item) where T : Storage.ITableEntity
        {
            Storage.TableOperation merge = Storage.TableOperation.Insert(item);
            if (item.PartitionKey == null)
                item.PartitionKey = DefaultPartitionKey;
            await _table.ExecuteAsync(merge);
        }

        public async Task AddItemsAsync<T>(IEnumerable<T> items) where T: Storage.ITableEntity
        {
            if (!items.Any())
                return;

            var operation = new Storage.TableBatchOperation();
            items = items.Select(x =>
            {
                if (x.PartitionKey == null)
                    x.PartitionKey = DefaultPartitionKey;
                return x;
            });

            foreach (var item in items)
            {
                operation.Insert(item);
            }
            await _table.ExecuteBatchAsync(operation);
        }

        /// <summary>
        /// Chooses the connection string setting and table name for the given type; the two
        /// ContentChanges tables share one connection string, and Invalid is rejected like any type not
        /// listed.
        /// </summary>
        public StorageTableGateway ForType(StorageTableGatewayType type)
        {
            // The type is stored before the switch, so an unsupported type is still recorded even
            // though the method then throws.
            _tableType = type;

            switch(type)
            {
                case StorageTableGatewayType.Invalid:
                    throw new ArgumentOutOfRangeException("StorageTableGatewayType " + type.ToString() + " is not supported");
                case StorageTableGatewayType.Account:
                    // A key missing from configuration yields null here, and Parse in Build then
                    // fails.
                    _connectionString = _configuration["AccountStorageConnectionString"];
                    _tableName = "Accounts";
                    break;  
                case StorageTableGatewayType.BookingComReservation:
                    _connectionString = _configuration["BookingComReservationTableConnectionString"];
                    _tableName = "BookingComReservations";
                    break;
                case StorageTableGatewayType.ContentChanges:
                    _connectionString = _configuration["ContentChangesConnectionString"];
                    _tableName = "ContentChanges";
                    break;
                case StorageTableGatewayType.ContentChangesArchive:
                    _connectionString = _configuration["ContentChangesConnectionString"];
                    _tableName = "ContentChangesArchive";
                    break;
                default:
                    throw new ArgumentOutOfRangeException("StorageTableGatewayType " + type.ToString() + " is not supported");
            }
            return this;
        }

        public StorageTableGateway Build()
        {
            // Only Account tables also get a Cosmos table reference. Both SDKs parse the same
            // connection string.
            if (_tableType == StorageTableGatewayType.Account)
            {
                var storageAccount = CloudStorageAccount.Parse(_connectionString);
                var tableClient = new CloudTableClient(storageAccount.TableStorageUri, storageAccount.Credentials);
                _cosmotable = tableClient.GetTableReference(_tableName);
            }
            var cloudStorageAccount = Microsoft.WindowsAzure.Storage.CloudStorageAccount.Parse(_connectionString);
            var client = cloudStorageAccount.CreateCloudTableClient();
            _table = client.GetTableReference(_tableName);
            return this;
        }

        public async Task<IEnumerable<T>> GetAllAsync<T>(string partitionKey) where T : Storage.ITableEntity, new()
        {
            // Filters on the given partition rather than the default one and returns every entity
            // in it.
            string filter = Storage.TableQuery.GenerateFilterCondition("PartitionKey", Storage.QueryComparisons.Equal, partitionKey);
            Storage.TableQuery<T> query = new Storage.TableQuery<T>().Where(filter);
            return await _table.ExecuteQueryAsync(query);
        }
    }
}

/*
 * Extension methods that drain a table query page by page: each ExecuteQuerySegmentedAsync call
 * returns one segment and a continuation token, and the loop repeats with that token until the
 * service returns none, gathering every row into one list. The untyped overload yields
 * DynamicTableEntity rows, the generic one yields T.
 */
using System.Collections.Generic;
using System.Threading.Tasks;
using Microsoft.WindowsAzure.Storage.Table;

namespace Garrofen.Data.Gateways
{
    public static class StorageExtensions
    {
        public static async Task<IEnumerable<DynamicTableEntity>> ExecuteQueryAsync(this CloudTable table, TableQuery query)
        {
            TableContinuationToken token = null;
            var retVal = new List<DynamicTableEntity>();

            do
            {
                var result = await table.ExecuteQuerySegmentedAsync(query, token);
                retVal.AddRange(result.Results);
                // Without carrying the new token forward the first segment would be fetched again
                // and the loop would never end; a null token marks the last segment.
                token = result.ContinuationToken;
            }
            while (token != null);

            return retVal;
        }

        public static async Task<IEnumerable<T>> ExecuteQueryAsync<T>(this CloudTable table, TableQuery<T> query)
            where T : ITableEntity, new()
        {
            TableContinuationToken token = null;
            var retVal = new List<T>();

            do
            {
                var result = await table.ExecuteQuerySegmentedAsync(query, token);
                retVal.AddRange(result.Results);
                token = result.ContinuationToken;
            }
            while (token != null);

            return retVal;
        }

    }
}

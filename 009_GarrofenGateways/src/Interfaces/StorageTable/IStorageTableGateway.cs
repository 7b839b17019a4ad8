/*
 * Table storage with two parallel sets of calls: one for the WindowsAzure.Storage ITableEntity and
 * a Cosmo-suffixed one for the Cosmos Table ITableEntity, imported as ICosmoTableEntity. Rows can
 * be read by row key alone, by partition and row key, or all at once (per partition,
 * asynchronously). Writes add, update, batch-add and delete.
 */
using Microsoft.WindowsAzure.Storage.Table;
using System.Collections.Generic;
using System.Threading.Tasks;
using ICosmoTableEntity = Microsoft.Azure.Cosmos.Table.ITableEntity;

namespace Garrofen.Gateways.Interfaces.StorageTable
{
    public interface IStorageTableGateway
    {
        /// <summary>
        /// The read-all calls require new() on T, while the single-item reads do not.
        /// </summary>
        IEnumerable<T> GetAll<T>() where T : ITableEntity, new();
        Task<IEnumerable<T>> GetAllAsync<T>(string partitionKey) where T : ITableEntity, new();
        Task<T> GetItemAsync<T>(string rowKey) where T : ITableEntity;
        Task<T> GetItemAsync<T>(string partitionKey, string rowKey) where T : ITableEntity;
        T GetItem<T>(string rowKey) where T : ITableEntity;
        Task AddItemAsync<T>(T item) where T : ITableEntity;
        Task UpdateItemAsync<T>(T item) where T : ITableEntity;
        Task AddItemsAsync<T>(IEnumerable<T> items) where T : ITableEntity;
        Task DeleteItemAsync<T>(T item) where T : ITableEntity;

        //Cosmos
        IEnumerable<T> GetAllCosmo<T>() where T : ICosmoTableEntity, new();
        Task<T> GetItemCosmoAsync<T>(string rowKey) where T : ICosmoTableEntity;
        T GetItemCosmo<T>(string rowKey) where T : ICosmoTableEntity;
        Task AddItemCosmoAsync<T>(T item) where T : ICosmoTableEntity;
        Task UpdateItemCosmoAsync<T>(T item) where T : ICosmoTableEntity;
        Task AddItemsCosmoAsync<T>(IEnumerable<T> items) where T : ICosmoTableEntity;



    }
}

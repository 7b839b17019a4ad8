/*
 * Static gateway over two storage accounts: account settings in the Accounts table, reached
 * through one shared client built from AccountStorageConnectionString, and per-account images,
 * whose table and blob container are both named after the account and reached through new clients
 * built from StorageConnectionString on each call. GetAccount goes through a fifteen-minute
 * MemoryCache; other account reads query the table directly. An image is a table row whose
 * BlobFileName names the blob holding its bytes.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Caching;
using System.Threading.Tasks;
using Microsoft.Azure.Cosmos.Table;
using Microsoft.WindowsAzure.Storage.Blob;

namespace Garrofen.Data.Gateways
{
    public class StorageGateway
    {
        private static readonly object clientLock = new object();
        private static readonly object cacheLock = new object();

        /// <summary>
        /// Built once per process and reused for every Accounts call, including those that pass
        /// their own connection string.
        /// </summary>
        private static CloudTableClient _accountTableClient;

        /// <summary>
        /// Any failure, such as a missing connection string or a storage error, yields an empty
        /// list, so callers can't tell an empty table from an outage.
        /// </summary>
        public static List<AccountEntity> GetAccounts()
        {
            try
            {
                return GetCloudTableClient().GetTableReference("Accounts")
                    .CreateQuery<AccountEntity>().ToList();
            }
            catch
            {
                return new List<AccountEntity>();
            }
        }

        /// <summary>
        /// Returns an unexecuted query; nothing is caught, so storage errors surface when the
        /// caller enumerates it.
        /// </summary>
        public static IQueryable<AccountEntity> GetQueryable()
        {
            return GetCloudTableClient().GetTableReference("Accounts")
                .CreateQuery<AccountEntity>();
        }

        /// <summary>
        /// The connection string is used only if no client exists yet; otherwise the cached client
        /// and its account are used.
        /// </summary>
        public static IQueryable<AccountEntity> GetQueryable(string connectionString)
        {
            return GetCloudTableClient(connectionString).GetTableReference("Accounts")
                .CreateQuery<AccountEntity>();
        }

        /// <summary>
        /// Returns the first row with this code, or null on no match or any exception; with
        /// duplicate codes the table decides which comes first.
        /// </summary>
        public static AccountEntity GetRowByAtLeisureCode(string searchstring)
        {
            try
            {      
                return GetCloudTableClient().GetTableReference("Accounts")
                    .CreateQuery<AccountEntity>()
                    .Where(a => a.AtLeisurePartnerCode == searchstring)
                    .FirstOrDefault();
            }
            catch
            {
                return null;
            }

        }

        /// <summary>
        /// Both columns must match, so a row with null LightspeedBusinessId never matches; null on
        /// no match or error.
        /// </summary>
        public static AccountEntity GetRowForLightspeed(string apiKey, long businesslocation)
        {
            try
            {
                return GetCloudTableClient().GetTableReference("Accounts")
                    .CreateQuery<AccountEntity>()
                    .Where(a => a.Password == apiKey && a.LightspeedBusinessId == businesslocation)
                    .FirstOrDefault();
            }
            catch
            {
                return null;
            }

        }

        static CloudTableClient GetCloudTableClient()
        {
            return GetCloudTableClient(Environment.GetEnvironmentVariable("AccountStorageConnectionString"));
        }

        static CloudTableClient GetCloudTableClient(string connectionString)
        {
            // Double-checked locking: this check skips the lock once the client exists, and the
            // check inside the lock stops two threads that both saw null from building two
            // clients.
            if (_accountTableClient != null)
            {
                return _accountTableClient;
            }

            lock (clientLock)
            {
                if (_accountTableClient != null)
                {
                    return _accountTableClient;
                }

                // A null or malformed connection string throws here and leaves the field null, so
                // the next call tries again.
                var storageAccount = CloudStorageAccount.Parse(connectionString);
                _accountTableClient = new CloudTableClient(storageAccount.TableStorageUri, storageAccount.Credentials);

                return _accountTableClient;
            }
        }

        private static AccountEntity GetCachedData(string name)
        {
            var fullname = "accountstorage_" + name;

            var value = MemoryCache.Default.Get(fullname) as AccountEntity;
            if (value != null)
            {
                return value;
            }

            // The lock is held across the table query, so misses for any names run one at a time;
            // the repeated Get lets a waiting thread return what the previous holder stored.
            lock (cacheLock)
            {
                value = MemoryCache.Default.Get(fullname) as AccountEntity;
                if (value != null)
                {
                    return value;
                }

                // A missing row becomes a placeholder with RowKey empty, and it is cached too, so
                // an account added later stays invisible here for up to 15 minutes.
                var entity = GetCloudTableClient().GetTableReference("Accounts")
                    .CreateQuery<AccountEntity>()
                    .Where(t => t.RowKey == name)
                    .FirstOrDefault() ?? new AccountEntity
                    {
                        RowKey = "empty",
                        Password = "empty",
                        Server = "sqlserver01.example",
                        Database = "empty"
                    };

                var policy = new CacheItemPolicy
                {
                    AbsoluteExpiration = DateTimeOffset.UtcNow.AddMinutes(15)
                };

                // Every caller until expiry gets this same instance, so changes one caller makes
                // are seen by the rest.
                MemoryCache.Default.Set(fullname, entity, policy);

                return entity;
            }
        }

        /// <summary>
        /// Replace overwrites the whole row and checks the entity's ETag, so a row changed since it
        /// was read is rejected; the cached copy is not refreshed.
        /// </summary>
        public static void UpdateAccount(AccountEntity account)
        {
            var cloudTable = GetCloudTableClient().GetTableReference("Accounts");

            cloudTable.Execute(TableOperation.Replace(account));
        }

        public static AccountEntity GetAccount(string name)
        {
            return GetCachedData(name);
        }

        /// <summary>
        /// If StorageConnectionString can't be parsed, StorageAccountBlob is null and this throws.
        /// </summary>
        public static async Task<List<AccommodationImage>> GetImages(string accountName)
        {
            return (await StorageAccountBlob.CreateCloudTableClient().GetTableReference(accountName).ExecuteQueryAsync(new Microsoft.WindowsAzure.Storage.Table.TableQuery<AccommodationImage>())).ToList();
        }

        /// <summary>
        /// Upserts by PartitionKey and RowKey without an ETag check, so the last writer wins.
        /// </summary>
        public static Task SetImageInTable(string accountName, AccommodationImage image)
        {
            return StorageAccountBlob.CreateCloudTableClient().GetTableReference(accountName).ExecuteAsync(Microsoft.WindowsAzure.Storage.Table.TableOperation.InsertOrReplace(image));
        }

        /// <summary>
        /// Buffers the whole blob in memory; a missing blob yields a fixed three-byte array, not
        /// null or an exception.
        /// </summary>
        public static async Task<byte[]> GetImageInBlobAsync(string accountName, AccommodationImage image)
        {
            var container = StorageAccountBlob.CreateCloudBlobClient().GetContainerReference(accountName);

            var blob = container.GetBlockBlobReference(image.BlobFileName);

            if (!await blob.ExistsAsync())
            {
                return new byte[] { 1, 2, 3 };
            }

            using (var stream = new System.IO.MemoryStream())
            {
                await blob.DownloadToStreamAsync(stream);

                return stream.ToArray();
            }
        }

        public static Task SetImageInBlobAsync(string accountName, AccommodationImage image, System.IO.Stream bitmap)
        {
            var container = StorageAccountBlob.CreateCloudBlobClient().GetContainerReference(accountName);

            var blob = container.GetBlockBlobReference(image.BlobFileName);

            // Rewinding uploads a just-written stream from its start; the stream must be seekable
            // and is left open for the caller.
            bitmap.Position = 0;

            return blob.UploadFromStreamAsync(bitmap);
        }

        /// <summary>
        /// Parsed anew on each read; null instead of an exception when the variable is missing or
        /// malformed.
        /// </summary>
        public static Microsoft.WindowsAzure.Storage.CloudStorageAccount StorageAccount
        {
            get
            {
                try
                {
                    return Microsoft.WindowsAzure.Storage.CloudStorageAccount.Parse(
                        Environment.GetEnvironmentVariable("AccountStorageConnectionString"));
                }
                catch
                {
                    return null;
                }
            }
        }

        public static Microsoft.WindowsAzure.Storage.CloudStorageAccount StorageAccountBlob
        {
            get
            {
                try
                {
                    return Microsoft.WindowsAzure.Storage.CloudStorageAccount.Parse(
                        Environment.GetEnvironmentVariable("StorageConnectionString"));
                }
                catch
                {
                    return null;
                }
            }
        }

    }
}

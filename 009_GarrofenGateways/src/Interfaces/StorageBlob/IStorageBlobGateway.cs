/*
 * Azure blob storage for the gateway's container, where most calls can take an optional
 * containerName instead. Files go up as streams or text and come back as bytes, into a caller's
 * MemoryStream, or as text. Other calls delete a file, test that it exists, read its last-modified
 * time and list names. Outside callers get time-limited access through public URLs and shared
 * access signatures, for one blob or a whole container.
 */
using System;
using System.IO;
using System.Threading.Tasks;
using Microsoft.WindowsAzure.Storage.Blob;

namespace Garrofen.Gateways.Interfaces.StorageBlob
{
    public interface IStorageBlobGateway
    {
        void UploadFile(string fileName, string contentType, Stream stream, string containerName = null);
        Task UploadFileAsync(string fileName, string contentType, Stream stream, string containerName = null);
        /// <summary>
        /// The only upload that takes a timeout.
        /// </summary>
        void UploadText(string fileName, string content, string containerName = null, TimeSpan? timeout = null);
        Task UploadTextAsync(string fileName, string content, string containerName = null);
        byte[] DownloadFile(string fileName, string containerName = null);
        Task<byte[]> DownloadFileAsync(string fileName, string containerName = null);
        /// <summary>
        /// The caller supplies the MemoryStream and the blob is written into it.
        /// </summary>
        void DownloadToStream(string fileName, MemoryStream memoryStream, string containerName = null);
        Task DownloadToStreamAsync(string fileName, MemoryStream memoryStream, string containerName = null);
        string DownloadText(string fileName, string containerName = null);
        Task<string> DownloadTextAsync(string fileName, string containerName = null);
        void DeleteFile(string fileName, string containerName = null);
        bool FileExists(string fileName, string containerName = null);
        DateTimeOffset? FileLastModified(string fileName, string containerName = null);
        Task<string[]> GetFilenames(string containerName = null);
        string GetPublicUrl(string fileName, DateTimeOffset expiryTime, string containerName = null);
        /// <summary>
        /// Expiry is a DateTime here but a DateTimeOffset in GetPublicUrl, so check which kind of
        /// time is passed.
        /// </summary>
        string CreateSASToken(string filename, SharedAccessBlobPermissions permissions, DateTime expiryTime, string containerName = null);
        /// <summary>
        /// Covers a whole container, so containerName must be given here.
        /// </summary>
        Task<string> CreateContainerSASToken(string containerName, SharedAccessBlobPermissions permissions, DateTime expiryTime);
        /// <summary>
        /// A token on the gateway's own container, valid for an hour: read, write (and create), list as asked.
        /// </summary>
        SasTokenResult GetSasToken(bool read, bool write, bool list);
        /// <summary>
        /// The container the token is for, reached with the token only; created first when asked.
        /// </summary>
        SasBlobContainer GetCloudBlobContainer(SasTokenResult token, bool createIfNotExists);
    }
}

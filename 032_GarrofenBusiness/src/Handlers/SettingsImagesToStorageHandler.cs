/*
 * Turns the logo of the first settings row into twelve resized JPEG and WebP blobs, writes a table
 * entry, and stores the unmodified logo bytes as one more blob. Handle returns early when there is
 * no logo or the settings row has not changed since the cut-off. It also returns early when the
 * checksum is already stored for the account. That checksum is built from the settings ID, a
 * ComputeHash content hash and the six size settings of the first online-settings row. Uploads run
 * in sequence on one reused AccommodationImage whose BlobFileName is rewritten before each call.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.IO;
using System.Threading.Tasks;

using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Data.Gateways;
using Garrofen.Messaging.Interfaces;
using Garrofen.Business.Requests;
using ServiceStack.Logging;
using Garrofen.Business.Helpers;

namespace Garrofen.Business.Handlers
{
    public class SettingsImagesToStorageHandler : IHandleAsync<SettingsImagesToStorageRequest>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _UnitOfWork;

        public SettingsImagesToStorageHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        /// <summary>
        /// The handler owns the injected unit of work and disposes it here.
        /// </summary>
        public void Dispose()
        {
            _UnitOfWork.Dispose();
        }

        /// <summary>
        /// Same hash as in CostImagesToStorageHandler: XOR-then-multiply per byte, then bit mixing.
        /// Overflow wraps, and null input throws on data.Length.
        /// </summary>
        public static int ComputeHash(params byte[] data)
        {
            unchecked
            {
                const int p = 16777619;
                int hash = (int)2166136261;

                for (int i = 0; i < data.Length; i++)
                    hash = (hash ^ data[i]) * p;

                hash += hash << 13;
                hash ^= hash >> 7;
                hash += hash << 3;
                hash ^= hash >> 17;
                hash += hash << 5;
                return hash;
            }
        }

        public async Task Handle(SettingsImagesToStorageRequest message)
        {
            // Sizes come from the online-settings row, while the logo, ID and change time come
            // from the Instelling row; only the first row of each is used.
            var settingsOnline = _UnitOfWork.InstellingenOnline.FindAll().FirstOrDefault();
            var settings = _UnitOfWork.Instelling.FindAll().FirstOrDefault();
            int hash = 0;
            int checkSum = 0;
            // {0} ID
            // {1} hash
            // {2} Hoogte Large
            // {3} Breedte Large
            // {4} Hoogte Medium
            // {5} Breedte Medium
            // {6} Hoogte Small
            // {7} Breedte Small
            if (settings.Logo == null || settings.Logo.Length == 0)
            {
                // Returns before any storage call, so a missing logo costs no fetch.
                return;
            }

            // The window is 30 minutes, or 14 days during the 02:00–02:59 UTC hour;
            // RecreateAllImages plays no part here.
            DateTime checkFrom = DateTime.UtcNow.AddMinutes(-30);
            if (DateTime.UtcNow.Hour == 2) checkFrom = DateTime.UtcNow.AddDays(-14); 

            // A change exactly at checkFrom counts as old, so the logo is skipped.
            if((settings as Garrofen.Data.Models.InstellingBase).DatumtijdLaatstGewijzigd <= checkFrom)
            {
                return;
            }            
            hash = ComputeHash(settings.Logo);
            // For example, ID 1, hash 55 and sizes 600, 800, 300, 400, 100, 150 give
            // "settingsv2_1_55_600_800_300_400_100_150"; a new logo or any size change alters it.
            checkSum = $"settingsv2_{settings.ID}_{hash}_{settingsOnline.HoogteLarge}_{settingsOnline.BreedteLarge}_{settingsOnline.HoogteMedium}_{settingsOnline.BreedteMedium}_{settingsOnline.HoogteSmall}_{settingsOnline.BreedteSmall}".GetHashCode();


            // The stored checksums are fetched only after the cheaper checks pass.
            var storedImages = await Garrofen.Data.Gateways.StorageGateway.GetImages(message.AccountName);
            var storedImageChecksums = storedImages.Select(i => i.CheckSum);
            if (storedImageChecksums.Contains(checkSum)) return;

            // Keys and CheckSum stay fixed while BlobFileName changes before each upload.
            AccommodationImage image = new AccommodationImage()
            {
                PartitionKey = "settingss",
                RowKey = "settings_" + settings.ID,
                BlobFileName = $"settings{settings.ID}small.jpg",
                CheckSum = checkSum
            };
            if (settings.Logo == null || settings.Logo.Length == 0)
            {
                return;
            }

            _log.Info($"Upload {image.BlobFileName}");
            image.BlobFileName = $"settings{settings.ID}_small.jpg";
            // Each call gets a fresh MemoryStream over the logo bytes, and GetValueOrDefault turns
            // a null size into 0.
            await StorageGateway.SetImageInBlobAsync(message.AccountName, image, ImageCompressor.GetCompressedImage(new MemoryStream(settings.Logo), settingsOnline.BreedteSmall.GetValueOrDefault(), settingsOnline.HoogteSmall.GetValueOrDefault(), CompressType.Jpeg));                       
            
            image.BlobFileName = $"settings{settings.ID}_medium.jpg";
            await StorageGateway.SetImageInBlobAsync(message.AccountName, image, ImageCompressor.GetCompressedImage(new MemoryStream(settings.Logo), settingsOnline.BreedteMedium.GetValueOrDefault(), settingsOnline.HoogteMedium.GetValueOrDefault(), CompressType.Jpeg));
            
            image.BlobFileName = $"settings{settings.ID}_large.jpg";
            await StorageGateway.SetImageInBlobAsync(message.AccountName, image, ImageCompressor.GetCompressedImage(new MemoryStream(settings.Logo), settingsOnline.BreedteLarge.GetValueOrDefault(), settingsOnline.HoogteLarge.GetValueOrDefault(), CompressType.Jpeg));
            
            image.BlobFileName = $"settings{settings.ID}_1400.jpg";
            // Fixed widths follow with 0 as height: four JPEG, then five WebP.
            await StorageGateway.SetImageInBlobAsync(message.AccountName, image, ImageCompressor.GetCompressedImage(new MemoryStream(settings.Logo), 1400, 0, CompressType.Jpeg));
            
            image.BlobFileName = $"settings{settings.ID}_800.jpg";
            await StorageGateway.SetImageInBlobAsync(message.AccountName, image, ImageCompressor.GetCompressedImage(new MemoryStream(settings.Logo), 800, 0, CompressType.Jpeg));
            
            image.BlobFileName = $"settings{settings.ID}_400.jpg";
            await StorageGateway.SetImageInBlobAsync(message.AccountName, image, ImageCompressor.GetCompressedImage(new MemoryStream(settings.Logo), 400, 0, CompressType.Jpeg));
            
            image.BlobFileName = $"settings{settings.ID}_200.jpg";
            await StorageGateway.SetImageInBlobAsync(message.AccountName, image, ImageCompressor.GetCompressedImage(new MemoryStream(settings.Logo), 200, 0, CompressType.Jpeg));
            
            image.BlobFileName = $"settings{settings.ID}_2000.webp";
            await StorageGateway.SetImageInBlobAsync(message.AccountName, image, ImageCompressor.GetCompressedImage(new MemoryStream(settings.Logo), 2000, 0, CompressType.WebP));
            
            image.BlobFileName = $"settings{settings.ID}_1400.webp";
            await StorageGateway.SetImageInBlobAsync(message.AccountName, image, ImageCompressor.GetCompressedImage(new MemoryStream(settings.Logo), 1400, 0, CompressType.WebP));
            
            image.BlobFileName = $"settings{settings.ID}_800.webp";
            await StorageGateway.SetImageInBlobAsync(message.AccountName, image, ImageCompressor.GetCompressedImage(new MemoryStream(settings.Logo), 800, 0, CompressType.WebP));
            
            image.BlobFileName = $"settings{settings.ID}_400.webp";
            await StorageGateway.SetImageInBlobAsync(message.AccountName, image, ImageCompressor.GetCompressedImage(new MemoryStream(settings.Logo), 400, 0, CompressType.WebP));
            
            image.BlobFileName = $"settings{settings.ID}_200.webp";
            await StorageGateway.SetImageInBlobAsync(message.AccountName, image, ImageCompressor.GetCompressedImage(new MemoryStream(settings.Logo), 200, 0, CompressType.WebP));

            image.BlobFileName = $"settings{settings.ID}.jpg";
            // The table entry is written after the twelve resized uploads but before the
            // original-bytes blob. A throw in that last upload therefore leaves the checksum
            // stored, and later runs return at the checksum check.
            await StorageGateway.SetImageInTable(message.AccountName, image);
            // The logo bytes go up uncompressed under the same settings{ID}.jpg name as the table
            // entry.
            await StorageGateway.SetImageInBlobAsync(message.AccountName, image, new MemoryStream(settings.Logo)); 
        }
    }
}

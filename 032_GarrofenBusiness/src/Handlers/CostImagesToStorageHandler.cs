/*
 * Turns the image bytes of recently changed, non-deleted extra-cost rows into twelve resized JPEG
 * and WebP blobs per row, plus a storage table entry. Handle takes the target sizes from the first
 * online-settings row and loads the checksums already stored for the account. A row is skipped
 * when its checksum is already stored; the checksum is built from the cost ID, a ComputeHash
 * content hash and the six size settings. One AccommodationImage per row is reused, with
 * BlobFileName rewritten before each upload.
 */
using System.Collections.Generic;
using System.Linq;
using System.IO;
using System;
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
    /// <summary>
    /// Async handler for CostImagesToStorageRequest; the request only supplies the AccountName
    /// passed to every storage call.
    /// </summary>
    public class CostImagesToStorageHandler : IHandleAsync<CostImagesToStorageRequest>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _UnitOfWork;

        public CostImagesToStorageHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        /// <summary>
        /// Disposing the handler disposes the unit of work given to the constructor, so the handler
        /// owns it.
        /// </summary>
        public void Dispose()
        {
            _UnitOfWork.Dispose();
        }

        /// <summary>
        /// Each byte is XORed into the running value, which is then multiplied by p, in the FNV-1a
        /// manner; shift-add and shift-xor steps then spread the final bits. Overflow wraps inside
        /// unchecked. An empty array yields the mixed starting value, and a null array throws on
        /// data.Length.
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

        public async Task Handle(CostImagesToStorageRequest message)
        {
            var settings = _UnitOfWork.InstellingenOnline.FindAll().FirstOrDefault();
            // Normal runs only look back 30 minutes; for example, a run at 14:10 UTC takes rows
            // changed since 13:40.
            DateTime checkFrom = DateTime.UtcNow.AddMinutes(-30);
            // During the 02:00–02:59 UTC hour, or when RecreateAllImages is "1", rows changed in
            // the last 14 years are checked instead.
            if (DateTime.UtcNow.Hour == 2 || Environment.GetEnvironmentVariable("RecreateAllImages") == "1" ) checkFrom = DateTime.UtcNow.AddYears(-14); 

            // The query stays deferred: Any runs it once and ToList runs it again.
            var costs = _UnitOfWork
                .ExtraKosten.AsNoTracking()
                .Where(a => a.IsDeleted == null && a.DatumtijdLaatstGewijzigd >= checkFrom);

            Int32 hash = 0;
            Int32 checkSum = 0;
            List<AccommodationImage> storedImages = new List<AccommodationImage>();
            IEnumerable<int> checkSums = new List<int>();
            // Storage is read only when there is a row to process; otherwise checkSums stays an
            // empty list.
            if (costs.Any())
            {
                // {0} ID
                // {1} hash
                // {2} Hoogte Large
                // {3} Breedte Large
                // {4} Hoogte Medium
                // {5} Breedte Medium
                // {6} Hoogte Small
                // {7} Breedte Small

                storedImages = await Garrofen.Data.Gateways.StorageGateway.GetImages(message.AccountName);
                // Select is lazy, so each Contains below walks storedImages again.
                checkSums = storedImages.Select(i => i.CheckSum);
            }
            foreach (ExtraKosten cost in costs.ToList())
            {                
                if (cost.Afbeelding == null || cost.Afbeelding.Length == 0)
                {
                    continue;
                }
                hash = ComputeHash(cost.Afbeelding);
                // A change to the bytes or to any size setting gives a new string and checksum.
                // For example, ID 7, hash 123 and sizes 600, 800, 300, 400, 100, 150 give
                // "costv2_7_123_600_800_300_400_100_150", and that string's hash is the value
                // compared.
                checkSum = $"costv2_{cost.ID}_{hash}_{settings.HoogteLarge}_{settings.BreedteLarge}_{settings.HoogteMedium}_{settings.BreedteMedium}_{settings.HoogteSmall}_{settings.BreedteSmall}".GetHashCode();
                // RecreateAllImages "1" forces every row through even when its checksum is stored.
                if (Environment.GetEnvironmentVariable("RecreateAllImages") != "1" && checkSums.Contains(checkSum)) continue;

                // The keys and CheckSum stay fixed for the row while BlobFileName changes before
                // each call below.
                AccommodationImage accommodationImage = new AccommodationImage()
                {
                    PartitionKey = "costs",
                    RowKey = "cost_" + cost.ID.ToString(),
                    BlobFileName = $"cost{cost.ID}small.jpg",
                    CheckSum = checkSum
                };

                if (cost.Afbeelding != null)
                {
                    _log.Info($"Upload {accommodationImage.BlobFileName}");
                    accommodationImage.BlobFileName = $"cost{cost.ID}_small.jpg";
                    // Each compression gets a fresh MemoryStream over the same bytes, so no call
                    // starts at a stream another call already read to its end. GetValueOrDefault
                    // turns a null size setting into 0.
                    await StorageGateway.SetImageInBlobAsync(message.AccountName, accommodationImage, ImageCompressor.GetCompressedImage(new MemoryStream(cost.Afbeelding), settings.BreedteSmall.GetValueOrDefault(), settings.HoogteSmall.GetValueOrDefault(), CompressType.Jpeg));
                    
                    accommodationImage.BlobFileName = $"cost{cost.ID}_medium.jpg";
                    await StorageGateway.SetImageInBlobAsync(message.AccountName, accommodationImage, ImageCompressor.GetCompressedImage(new MemoryStream(cost.Afbeelding), settings.BreedteMedium.GetValueOrDefault(), settings.HoogteMedium.GetValueOrDefault(), CompressType.Jpeg));
                    
                    accommodationImage.BlobFileName = $"cost{cost.ID}_large.jpg";
                    await StorageGateway.SetImageInBlobAsync(message.AccountName, accommodationImage, ImageCompressor.GetCompressedImage(new MemoryStream(cost.Afbeelding), settings.BreedteLarge.GetValueOrDefault(), settings.HoogteLarge.GetValueOrDefault(), CompressType.Jpeg));
                    
                    accommodationImage.BlobFileName = $"cost{cost.ID}_1400.jpg";
                    // From here on, fixed widths are passed with 0 as height: four JPEG widths,
                    // then five WebP widths.
                    await StorageGateway.SetImageInBlobAsync(message.AccountName, accommodationImage, ImageCompressor.GetCompressedImage(new MemoryStream(cost.Afbeelding), 1400, 0, CompressType.Jpeg));
                    
                    accommodationImage.BlobFileName = $"cost{cost.ID}_800.jpg";
                    await StorageGateway.SetImageInBlobAsync(message.AccountName, accommodationImage, ImageCompressor.GetCompressedImage(new MemoryStream(cost.Afbeelding), 800, 0, CompressType.Jpeg));
                    
                    accommodationImage.BlobFileName = $"cost{cost.ID}_400.jpg";
                    await StorageGateway.SetImageInBlobAsync(message.AccountName, accommodationImage, ImageCompressor.GetCompressedImage(new MemoryStream(cost.Afbeelding), 400, 0, CompressType.Jpeg));
                    
                    accommodationImage.BlobFileName = $"cost{cost.ID}_200.jpg";
                    await StorageGateway.SetImageInBlobAsync(message.AccountName, accommodationImage, ImageCompressor.GetCompressedImage(new MemoryStream(cost.Afbeelding), 200, 0, CompressType.Jpeg));
                    
                    accommodationImage.BlobFileName = $"cost{cost.ID}_2000.webp";
                    await StorageGateway.SetImageInBlobAsync(message.AccountName, accommodationImage, ImageCompressor.GetCompressedImage(new MemoryStream(cost.Afbeelding), 2000, 0, CompressType.WebP));
                    
                    accommodationImage.BlobFileName = $"cost{cost.ID}_1400.webp";
                    await StorageGateway.SetImageInBlobAsync(message.AccountName, accommodationImage, ImageCompressor.GetCompressedImage(new MemoryStream(cost.Afbeelding), 1400, 0, CompressType.WebP));
                    
                    accommodationImage.BlobFileName = $"cost{cost.ID}_800.webp";
                    await StorageGateway.SetImageInBlobAsync(message.AccountName, accommodationImage, ImageCompressor.GetCompressedImage(new MemoryStream(cost.Afbeelding), 800, 0, CompressType.WebP));
                    
                    accommodationImage.BlobFileName = $"cost{cost.ID}_400.webp";
                    await StorageGateway.SetImageInBlobAsync(message.AccountName, accommodationImage, ImageCompressor.GetCompressedImage(new MemoryStream(cost.Afbeelding), 400, 0, CompressType.WebP));
                    
                    accommodationImage.BlobFileName = $"cost{cost.ID}_200.webp";
                    await StorageGateway.SetImageInBlobAsync(message.AccountName, accommodationImage, ImageCompressor.GetCompressedImage(new MemoryStream(cost.Afbeelding), 200, 0, CompressType.WebP));
                    
                    accommodationImage.BlobFileName = $"cost{cost.ID}.webp";
                    // The table entry comes only after all twelve uploads were awaited. If one
                    // throws, no checksum is recorded, and a later run that selects the row tries
                    // again.
                    await StorageGateway.SetImageInTable(message.AccountName, accommodationImage);
                    accommodationImage.BlobFileName = $"cost{cost.ID}.jpg";
                    // The second write uses the same keys and checksum with the .jpg name.
                    await StorageGateway.SetImageInTable(message.AccountName, accommodationImage);

                }
            }
        }
    }
}

/*
 * Regenerates the stored images of rate plans: for each recently changed, non-deleted rate plan
 * that has image bytes, it uploads JPEG and WebP versions at the small, medium and large sizes
 * from the online settings and at several fixed widths. A checksum over the plan ID, a hash of the
 * image bytes and all six size settings decides whether the plan's images are current, by
 * comparison with the checksums in the account's image table. The table record is written after
 * all blobs. Setting the environment variable RecreateAllImages to "1" widens the time window and
 * bypasses the checksum comparison.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Gateways;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using EntityState = System.Data.Entity.EntityState;

namespace Garrofen.Business.Handlers
{
    public class RateplanImagesToStorageHandler : IHandleAsync<RateplanImagesToStorageRequest>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _UnitOfWork;

        public RateplanImagesToStorageHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public void Dispose()
        {
            _UnitOfWork.Dispose();
        }

        /// <summary>
        /// FNV-1a over the bytes (offset basis 2166136261, prime 16777619), with unchecked
        /// arithmetic letting the multiply wrap around in 32 bits; an empty array skips the loop
        /// and only the offset basis is mixed.
        /// </summary>
        public static int ComputeHash(params byte[] data)
        {
            int hash = unchecked((int) 2166136261);
            for (int i = 0; i < data.Length; i++)
            {
                hash = unchecked ((hash ^ data[i]) * 16777619);
            }

            // Extra shift-add and shift-xor rounds spread the bits of the FNV result; >> on int is
            // an arithmetic shift, so the sign bit is copied in.
            hash += hash << 13;
            hash ^= hash >> 7;
            hash += hash << 3;
            hash ^= hash >> 17;
            hash += hash << 5;
            return hash;
        }
        
        public async Task Handle(RateplanImagesToStorageRequest message)
        {
            // If no settings row exists this is null, and building the checksum throws for the
            // first rate plan that has an image.
            var settings = _UnitOfWork.InstellingenOnline.FindAll().FirstOrDefault();
            DateTime checkFrom = DateTime.UtcNow.AddMinutes(-30);
            // The default window is the last 30 minutes; during UTC hour 2, or when recreation is
            // forced, it reaches 14 years back, in effect every non-deleted rate plan.
            if (DateTime.UtcNow.Hour == 2 || Environment.GetEnvironmentVariable("RecreateAllImages") == "1")
            {
                checkFrom = DateTime.UtcNow.AddYears(-14);
            }
            var Rateplans = _UnitOfWork.Rateplan.AsNoTracking().Where(a =>
                      a.IsDeleted == null
                      && a.DatumtijdLaatstGewijzigd >= checkFrom
            );

            int hash = 0;
            var checkSum = 0;
            var imagesInTable = new List<AccommodationImage>();
            IEnumerable<int> checkSums = new List<int>();
            // Rateplans is a deferred query: Any() issues its own database query, and the storage
            // listing is fetched only when it finds rows.
            if (Rateplans.Any())
            {
                imagesInTable = await StorageGateway.GetImages(message.AccountName);
                checkSums = imagesInTable.Select(i => i.CheckSum);
            }

            // Running the query a second time here yields the list that is iterated.
            var _Rateplans = Rateplans.ToList();
            foreach (var Rateplan in _Rateplans)
            {
                // Plans without image bytes are skipped entirely, including their table record.
                if (Rateplan.Afbeelding != null && Rateplan.Afbeelding.Length > 0)
                {
                    hash = ComputeHash(Rateplan.Afbeelding);
                    // Because every size setting is part of the key, changing any of them changes
                    // the checksum of every plan, but only plans inside the time window are
                    // regenerated on that run.
                    checkSum = ("Rateplanv2_" + Rateplan.ID  + "_" + hash + "_" + settings.HoogteLarge + "_" + settings.BreedteLarge  + "_" + settings.HoogteMedium  + "_" + settings.BreedteMedium  + "_" + settings.HoogteSmall  + "_" + settings.BreedteSmall).GetHashCode();
                    // Forcing recreation uploads everything in the window even when the checksum
                    // is already recorded.
                    if (Environment.GetEnvironmentVariable("RecreateAllImages")== "1" || !checkSums.Contains(checkSum))
                    {
                        var uploadEntity = new AccommodationImage
                        {
                            PartitionKey = "Rateplans",
                            RowKey = "Rateplan_" + Rateplan.ID ,
                            BlobFileName = string.Format("rate{0}small.jpg", Rateplan.ID),
                            CheckSum = checkSum
                        };
                        // The log shows the entity's initial name; each upload below renames the
                        // same entity, so all variants share one PartitionKey, RowKey and
                        // CheckSum.
                        _log.Info($"Upload {uploadEntity.BlobFileName}");
                        uploadEntity.BlobFileName = string.Format("rate{0}_small.jpg", Rateplan.ID);
                        // Each variant gets a fresh MemoryStream over the same byte array, so each
                        // compression reads the image from its start; unset size settings pass 0.
                        await StorageGateway.SetImageInBlobAsync(message.AccountName, uploadEntity, ImageCompressor.GetCompressedImage(new MemoryStream (Rateplan.Afbeelding), settings.BreedteSmall ?? 0, settings.HoogteSmall ?? 0, CompressType.Jpeg));
                        uploadEntity.BlobFileName = string.Format("rate{0}_medium.jpg", Rateplan.ID);
                        await StorageGateway.SetImageInBlobAsync(message.AccountName, uploadEntity, ImageCompressor.GetCompressedImage(new MemoryStream (Rateplan.Afbeelding), settings.BreedteMedium ?? 0, settings.HoogteMedium ?? 0, CompressType.Jpeg));
                        uploadEntity.BlobFileName = string.Format("rate{0}_large.jpg", Rateplan.ID);
                        await StorageGateway.SetImageInBlobAsync(message.AccountName, uploadEntity, ImageCompressor.GetCompressedImage(new MemoryStream (Rateplan.Afbeelding), settings.BreedteLarge ?? 0, settings.HoogteLarge ?? 0, CompressType.Jpeg));
                        
                        // Fixed-width JPEG variants at 1400, 800, 400 and 200, each passed a
                        // height of 0.
                        uploadEntity.BlobFileName = string.Format("rate{0}_1400.jpg", Rateplan.ID);
                        await StorageGateway.SetImageInBlobAsync(message.AccountName, uploadEntity, ImageCompressor.GetCompressedImage(new MemoryStream (Rateplan.Afbeelding), 1400, 0, CompressType.Jpeg));
                        uploadEntity.BlobFileName = string.Format("rate{0}_800.jpg", Rateplan.ID);
                        await StorageGateway.SetImageInBlobAsync(message.AccountName, uploadEntity, ImageCompressor.GetCompressedImage(new MemoryStream (Rateplan.Afbeelding), 800, 0, CompressType.Jpeg));
                        uploadEntity.BlobFileName = string.Format("rate{0}_400.jpg", Rateplan.ID);
                        await StorageGateway.SetImageInBlobAsync(message.AccountName, uploadEntity, ImageCompressor.GetCompressedImage(new MemoryStream (Rateplan.Afbeelding), 400, 0, CompressType.Jpeg));
                        uploadEntity.BlobFileName = string.Format("rate{0}_200.jpg", Rateplan.ID);
                        await StorageGateway.SetImageInBlobAsync(message.AccountName, uploadEntity, ImageCompressor.GetCompressedImage(new MemoryStream (Rateplan.Afbeelding), 200, 0, CompressType.Jpeg));
                        
                        // WebP variants follow the same pattern with one extra width, 2000.
                        uploadEntity.BlobFileName = string.Format("rate{0}_2000.webp", Rateplan.ID);
                        await StorageGateway.SetImageInBlobAsync(message.AccountName, uploadEntity, ImageCompressor.GetCompressedImage(new MemoryStream (Rateplan.Afbeelding), 2000, 0, CompressType.WebP));
                        uploadEntity.BlobFileName = string.Format("rate{0}_1400.webp", Rateplan.ID);
                        await StorageGateway.SetImageInBlobAsync(message.AccountName, uploadEntity, ImageCompressor.GetCompressedImage(new MemoryStream (Rateplan.Afbeelding), 1400, 0, CompressType.WebP));
                        uploadEntity.BlobFileName = string.Format("rate{0}_800.webp", Rateplan.ID);
                        await StorageGateway.SetImageInBlobAsync(message.AccountName, uploadEntity, ImageCompressor.GetCompressedImage(new MemoryStream (Rateplan.Afbeelding), 800, 0, CompressType.WebP));
                        uploadEntity.BlobFileName = string.Format("rate{0}_400.webp", Rateplan.ID);
                        await StorageGateway.SetImageInBlobAsync(message.AccountName, uploadEntity, ImageCompressor.GetCompressedImage(new MemoryStream (Rateplan.Afbeelding), 400, 0, CompressType.WebP));
                        uploadEntity.BlobFileName = string.Format("rate{0}_200.webp", Rateplan.ID);
                        await StorageGateway.SetImageInBlobAsync(message.AccountName, uploadEntity, ImageCompressor.GetCompressedImage(new MemoryStream (Rateplan.Afbeelding), 200, 0, CompressType.WebP));
                        
                        // The table row, recorded last under the name rate{ID}.jpg, stores the
                        // checksum that later runs compare against.
                        uploadEntity.BlobFileName = string.Format("rate{0}.jpg", Rateplan.ID);
                        await StorageGateway.SetImageInTable(message.AccountName, uploadEntity);
                    }
                }
            }
        }
    }
}

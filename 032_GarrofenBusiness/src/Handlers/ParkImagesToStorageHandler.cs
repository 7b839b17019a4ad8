/*
 * Copies park logos and park gallery pictures from the database into a storage account, skipping
 * any picture whose checksum is already stored there. Handle loads all parks with their
 * ParkAfbeelding rows and asks StorageGateway once for the account's existing image entries,
 * keeping their checksums. It then walks the parks, and for each new picture compresses the bytes
 * into several JPEG and WebP blobs. Last it writes one table entry carrying the checksum.
 * ComputeHash supplies the content hash that goes into every checksum, so changed bytes give a new
 * checksum and trigger a new upload.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using System.IO;
using Garrofen.Data.Gateways;
using Garrofen.Data.Models;
using ServiceStack.Logging;
using Garrofen.Business.Helpers;

namespace Garrofen.Business.Handlers
{
    public class ParkImagesToStorageHandler : IHandleAsync<ParkImagesToStorageRequest>
    {
        /// <summary>
        /// Logger named after the runtime type, used to log each blob upload.
        /// </summary>
        private readonly ILog _log;
        private readonly IUnitOfWork _UnitOfWork;
        public ParkImagesToStorageHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        /// <summary>
        /// Disposing the handler disposes the unit of work that was passed to the constructor.
        /// </summary>
        public void Dispose()
        {
            _UnitOfWork.Dispose();
        }

        /// <summary>
        /// Returns a 32-bit hash of the bytes: each byte is XORed into the running value, which is
        /// then multiplied by p, and the shifts after the loop spread the bits further. With an
        /// empty array the loop is skipped and the result depends on the start value alone. Equal
        /// bytes always give an equal hash.
        /// </summary>
        public static int ComputeHash(params byte[] data)
        {
            // unchecked lets the multiplications and shifted additions wrap around on overflow
            // instead of throwing when overflow checking is on.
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

        public async Task Handle(ParkImagesToStorageRequest message)
        {
            var onlinesettings = _UnitOfWork.InstellingenOnline.FindAll().FirstOrDefault();
            var lastRun = DateTime.UtcNow.AddMinutes(-30);

            if (DateTime.UtcNow.Hour == 2)
            {
                lastRun = DateTime.UtcNow.AddDays(-14);
            }
            // Includes the ParkAfbeelding rows so the inner loop can read them from each park.
            var parkInfos = _UnitOfWork.Park.IncludeOptimized(p => p.ParkAfbeelding)
                .ToList();

            var hash = 0;
            var checkSum = 0;

            List<AccommodationImage> images = new List<AccommodationImage>();
            IEnumerable<int> checkSums = new List<int>();
            // Storage is only queried when there is at least one park; with none, both collections
            // stay empty and the loop below does nothing.
            if (parkInfos.Any())
            {
                images = await StorageGateway.GetImages(message.AccountName);
                // Checksums of everything already stored for this account; a picture whose
                // checksum is in here is not uploaded again.
                checkSums = images.Select(i => i.CheckSum);
            }

            foreach (var park in parkInfos.ToList())
            {
                // Parks without logo bytes are skipped entirely, including their gallery pictures,
                // because the gallery loop sits inside this check.
                if (park.Afbeelding != null && park.Afbeelding.Length > 0)
                {
                    hash = ComputeHash(park.Afbeelding);
                    // The checksum combines a fixed prefix, the park ID and the content hash, so
                    // it changes when either the ID or the logo bytes change. The prefix keeps
                    // logo checksums apart from gallery checksums built from the same ID number.
                    checkSum = ("parklogov2_" + park.ID + "_" + hash).GetHashCode();

                    if (!checkSums.Contains(checkSum))
                    {
                        var parkLogo = new AccommodationImage
                        {
                            PartitionKey = "Park",
                            RowKey = "parklogo_" + park.ID,
                            BlobFileName = $"parklogo{park.ID}.jpg",
                            CheckSum = checkSum
                        };

                        _log.Info($"Upload {parkLogo.BlobFileName}");
                        // One AccommodationImage object is reused for every upload and only its
                        // BlobFileName is changed in between. Each SetImageInBlobAsync call
                        // therefore sees the name set just before it.
                        await StorageGateway.SetImageInBlobAsync(message.AccountName, parkLogo,
                            ImageCompressor.GetCompressedImage(new MemoryStream(park.Afbeelding), 600, 0, CompressType.Jpeg));
                        parkLogo.BlobFileName = $"parklogo{park.ID}.webp";
                        await StorageGateway.SetImageInBlobAsync(message.AccountName, parkLogo,
                            ImageCompressor.GetCompressedImage(new MemoryStream(park.Afbeelding), 600, 0, CompressType.WebP));
                        // The table entry, which carries the checksum, is written only after both
                        // blobs have been awaited, with BlobFileName reset to the park ID plus
                        // .jpg.
                        parkLogo.BlobFileName = $"{park.ID}.jpg";
                        await StorageGateway.SetImageInTable(message.AccountName, parkLogo);
                    }

                    foreach (var parkAfbeelding in park.ParkAfbeelding)
                    {
                        if (parkAfbeelding.Afbeelding != null && parkAfbeelding.Afbeelding.Length > 0)
                        {
                            hash = ComputeHash(parkAfbeelding.Afbeelding);
                            // Same scheme as the logo, using the gallery row's own ID and a
                            // different prefix.
                            checkSum = ("parkAfbeelding_" + parkAfbeelding.ID + "_" + hash).GetHashCode();

                            if (!checkSums.Contains(checkSum))
                            {
                                var parkLogo = new AccommodationImage
                                {
                                    PartitionKey = "Park",
                                    RowKey = "parkAfbeelding_" + parkAfbeelding.ID,
                                    BlobFileName = $"parkAfbeelding{parkAfbeelding.ID}1400.jpg",
                                    CheckSum = checkSum
                                };

                                _log.Info($"Upload {parkLogo.BlobFileName}");
                                // Each new gallery picture becomes nine blobs: JPEG at 1400, 800,
                                // 400 and 200 and WebP at 2000, 1400, 800, 400 and 200. These are
                                // the numbers passed to ImageCompressor and written into the blob
                                // names.
                                await StorageGateway.SetImageInBlobAsync(message.AccountName, parkLogo, ImageCompressor.GetCompressedImage(new MemoryStream(parkAfbeelding.Afbeelding), 1400, 0, CompressType.Jpeg));
                                parkLogo.BlobFileName = $"parkAfbeelding{parkAfbeelding.ID}_800.jpg";
                                await StorageGateway.SetImageInBlobAsync(message.AccountName, parkLogo, ImageCompressor.GetCompressedImage(new MemoryStream(parkAfbeelding.Afbeelding), 800, 0, CompressType.Jpeg));
                                parkLogo.BlobFileName = $"parkAfbeelding{parkAfbeelding.ID}_400.jpg";
                                await StorageGateway.SetImageInBlobAsync(message.AccountName, parkLogo, ImageCompressor.GetCompressedImage(new MemoryStream(parkAfbeelding.Afbeelding), 400, 0, CompressType.Jpeg));
                                parkLogo.BlobFileName = $"parkAfbeelding{parkAfbeelding.ID}_200.jpg";
                                await StorageGateway.SetImageInBlobAsync(message.AccountName, parkLogo, ImageCompressor.GetCompressedImage(new MemoryStream(parkAfbeelding.Afbeelding), 200, 0, CompressType.Jpeg));

                                parkLogo.BlobFileName = $"parkAfbeelding{parkAfbeelding.ID}_2000.webp";
                                await StorageGateway.SetImageInBlobAsync(message.AccountName, parkLogo, ImageCompressor.GetCompressedImage(new MemoryStream(parkAfbeelding.Afbeelding), 2000, 0, CompressType.WebP));
                                parkLogo.BlobFileName = $"parkAfbeelding{parkAfbeelding.ID}_1400.webp";
                                await StorageGateway.SetImageInBlobAsync(message.AccountName, parkLogo, ImageCompressor.GetCompressedImage(new MemoryStream(parkAfbeelding.Afbeelding), 1400, 0, CompressType.WebP));
                                parkLogo.BlobFileName = $"parkAfbeelding{parkAfbeelding.ID}_800.webp";
                                await StorageGateway.SetImageInBlobAsync(message.AccountName, parkLogo, ImageCompressor.GetCompressedImage(new MemoryStream(parkAfbeelding.Afbeelding), 800, 0, CompressType.WebP));
                                parkLogo.BlobFileName = $"parkAfbeelding{parkAfbeelding.ID}_400.webp";
                                await StorageGateway.SetImageInBlobAsync(message.AccountName, parkLogo, ImageCompressor.GetCompressedImage(new MemoryStream(parkAfbeelding.Afbeelding), 400, 0, CompressType.WebP));
                                parkLogo.BlobFileName = $"parkAfbeelding{parkAfbeelding.ID}_200.webp";
                                await StorageGateway.SetImageInBlobAsync(message.AccountName, parkLogo, ImageCompressor.GetCompressedImage(new MemoryStream(parkAfbeelding.Afbeelding), 200, 0, CompressType.WebP));
                                
                                // The table entry is keyed by the gallery row's RowKey but gets
                                // the park's ID as its file name, and it is written after all nine
                                // blobs.
                                parkLogo.BlobFileName = $"{park.ID}.jpg";
                                await StorageGateway.SetImageInTable(message.AccountName, parkLogo);
                            }
                        }
                    }
                }
            }
        }
    }
}

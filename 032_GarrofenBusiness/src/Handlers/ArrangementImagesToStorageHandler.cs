/*
 * Finds the non-deleted package deals changed since a cut-off, then builds a checksum for each of
 * their stored pictures. When storage lacks that checksum, the picture is compressed into twelve
 * size and format variants, each blob is uploaded, and the table row holding the checksum is
 * written at the end. The first online settings row supplies both the small, medium and large
 * sizes and part of the checksum.
 */
using System;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Gateways;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// Puts the pictures of the package deals into the account's image storage, as the rate plan,
    /// cost, park and settings pictures are put there: every size, a checksum row per picture so an
    /// unchanged picture is not sent again.
    /// </summary>
    public class ArrangementImagesToStorageHandler : IHandleAsync<ArrangementImagesToStorageRequest>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _UnitOfWork;

        public ArrangementImagesToStorageHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task Handle(ArrangementImagesToStorageRequest message)
        {
            var settings = _UnitOfWork.InstellingenOnline.FindAll().FirstOrDefault();
            // When set to 1, the cut-off goes back 14 years and stored checksums are ignored, so
            // every picture is uploaded again.
            var recreateAll = Environment.GetEnvironmentVariable("RecreateAllImages") == "1";
            // As the other image runs: the last 30 minutes, everything in the 02:00 UTC hour.
            var checkFrom = DateTime.UtcNow.Hour == 2 || recreateAll ? DateTime.UtcNow.AddYears(-14) : DateTime.UtcNow.AddMinutes(-30);
            var arrangementIds = _UnitOfWork.Arrangement.AsNoTracking()
                .Where(a => a.IsDeleted == null && a.DatumtijdLaatstGewijzigd >= checkFrom).Select(a => a.ID).ToList();
            // When no package deal changed, no storage call is made.
            if (!arrangementIds.Any()) return;

            // Holds the checksums of every image already stored for the account, and a picture is
            // skipped when its own checksum is among them.
            var checkSums = (await StorageGateway.GetImages(message.AccountName)).Select(i => i.CheckSum).ToList();
            // Missing small, medium or large settings become 0, and the fixed sizes give only a
            // width. Names repeat across formats, but the extension keeps the files apart, as in
            // arr5_1400.jpg and arr5_1400.webp.
            var sizes = new (string Name, int Width, int Height, CompressType Type)[]
            {
                ("small", settings.BreedteSmall ?? 0, settings.HoogteSmall ?? 0, CompressType.Jpeg),
                ("medium", settings.BreedteMedium ?? 0, settings.HoogteMedium ?? 0, CompressType.Jpeg),
                ("large", settings.BreedteLarge ?? 0, settings.HoogteLarge ?? 0, CompressType.Jpeg),
                ("1400", 1400, 0, CompressType.Jpeg), ("800", 800, 0, CompressType.Jpeg), ("400", 400, 0, CompressType.Jpeg), ("200", 200, 0, CompressType.Jpeg),
                ("2000", 2000, 0, CompressType.WebP), ("1400", 1400, 0, CompressType.WebP), ("800", 800, 0, CompressType.WebP), ("400", 400, 0, CompressType.WebP), ("200", 200, 0, CompressType.WebP),
            };

            foreach (var picture in _UnitOfWork.ArrangementAfbeelding.AsNoTracking().Where(b => arrangementIds.Contains(b.Arrangement)).ToList())
            {
                if (picture.Afbeelding == null || picture.Afbeelding.Length == 0) continue;
                var hash = RateplanImagesToStorageHandler.ComputeHash(picture.Afbeelding);
                // Mixes the picture ID, its content hash and the six configured small, medium and
                // large dimensions, so editing the picture or changing any of those settings gives
                // a new value and a new upload.
                var checkSum = $"arrangementv2_{picture.ID}_{hash}_{settings.HoogteLarge}_{settings.BreedteLarge}_{settings.HoogteMedium}_{settings.BreedteMedium}_{settings.HoogteSmall}_{settings.BreedteSmall}".GetHashCode();
                if (!recreateAll && checkSums.Contains(checkSum)) continue;

                // One entity serves every size, and only BlobFileName changes per upload.
                var uploadEntity = new AccommodationImage { PartitionKey = "Arrangements", RowKey = "Arrangement_" + picture.ID, CheckSum = checkSum };
                _log.Info($"Upload arr{picture.ID}");
                foreach (var size in sizes)
                {
                    uploadEntity.BlobFileName = $"arr{picture.ID}_{size.Name}.{(size.Type == CompressType.WebP ? "webp" : "jpg")}";
                    // A fresh MemoryStream is made per size, so every compression reads the
                    // picture from its first byte.
                    await StorageGateway.SetImageInBlobAsync(message.AccountName, uploadEntity, ImageCompressor.GetCompressedImage(new MemoryStream(picture.Afbeelding), size.Width, size.Height, size.Type));
                }

                // The checksum row is written last: a failed upload is tried again on the next run.
                uploadEntity.BlobFileName = $"arr{picture.ID}.jpg";
                await StorageGateway.SetImageInTable(message.AccountName, uploadEntity);
            }
        }
    }
}

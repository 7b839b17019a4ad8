/*
 * Publishes online acceptance terms to storage: for each letter layout flagged for online terms
 * and changed recently, every language version's RTF text is rendered once as PDF and once as HTML
 * and both are uploaded as blobs. Whether a language version needs rendering is decided by
 * comparing a checksum built from its ID and text against the checksums already recorded in the
 * account's image table. The storage listing is fetched only when at least one letter qualifies.
 * The table record is written only after both blobs, so it marks a version as done.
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
using ServiceStack;
using ServiceStack.Logging;
using EntityState = System.Data.Entity.EntityState;
using Garrofen.ReserveringsProgramma.Controllers;

namespace Garrofen.Business.Handlers
{
    public class GeneralTermsToStorageRequestHandler : IHandleAsync<GeneralTermsToStorageRequest>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _UnitOfWork;
        private readonly IReserveringBeheerController _beheerController;

        public GeneralTermsToStorageRequestHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public void Dispose()
        {
            _UnitOfWork.Dispose();
        }

        public async Task Handle(GeneralTermsToStorageRequest message)
        {
            // A static, process-wide DevExpress switch, set on every call before any document
            // server is created in this method.
            DevExpress.Utils.AzureCompatibility.Enable = true;
            
            var settings = _UnitOfWork.InstellingenOnline.FindAll().FirstOrDefault();
            // Normally only letters changed in the last 30 minutes are examined; a run started
            // during UTC hour 2 looks back 14 days instead, and the checksum test below keeps
            // unchanged texts from being rendered again.
            var checkFrom = DateTime.UtcNow.AddMinutes(-30);
            if (DateTime.UtcNow.Hour == 2)
            {
                checkFrom = DateTime.UtcNow.AddDays(-14);
            }
            // Loads the language versions together with each letter; IsDeleted == null selects
            // letters that are not marked deleted.
            var letters = _UnitOfWork.LayoutBrief.IncludeOptimized(b => b.LayoutBriefTalen).Where(a =>
                      a.IsDeleted == null
                      && a.DatumtijdLaatstGewijzigd >= checkFrom
                      && a.UseForOnlineAcceptanceTerms == true
            ).ToList();

            int hash = 0;
            var checkSum = 0;
            var imagesInTable = new List<AccommodationImage>();
            IEnumerable<int> checkSums = new List<int>();
            // Skips the storage listing when nothing qualifies; checkSums stays empty and the loop
            // below does not run.
            if (letters.Any())
            {
                imagesInTable = await StorageGateway.GetImages(message.AccountName);
                checkSums = imagesInTable.Select(i => i.CheckSum);
            }

            foreach (var letter in letters)
            {
                foreach (var lang  in letter.LayoutBriefTalen)
                {
                    hash = lang.Brief.GetHashCode();
                    // The text hash is folded into a key string and hashed again, e.g. ID 7 with
                    // text hash h gives "terms_7_h"; any edit to the text changes h and so the
                    // checksum.
                    checkSum = ("terms_" + lang.ID  + "_" + hash).GetHashCode();
                    // A version is rendered only when its checksum is not already recorded, so an
                    // unchanged text caught by the wider window is skipped.
                    if (!checkSums.Contains(checkSum))
                    {
                        // One entity is reused for the PDF blob, the HTML blob and the table row;
                        // only BlobFileName changes between them.
                        var uploadEntity = new AccommodationImage
                        {
                            PartitionKey = "terms",
                            RowKey = "terms_" + lang.ID ,
                            BlobFileName = string.Format("terms{0}.pdf", lang.ID),
                            CheckSum = checkSum
                        };

                        // Maak pdf
                        using (DevExpress.XtraRichEdit.RichEditDocumentServer richEditServer = new DevExpress.XtraRichEdit.RichEditDocumentServer())
                        {
                            richEditServer.RtfText = lang.Brief;
                            // These options configure date formatting and the decimal and group
                            // separators of mail-merge masks (comma and period) used while the RTF
                            // is processed.
                            richEditServer.Options.Fields.UseCurrentCultureDateTimeFormat = true;
                            richEditServer.Options.MailMerge.CustomSeparators.MaskDecimalSeparator = ",";
                            richEditServer.Options.MailMerge.CustomSeparators.MaskGroupSeparator = ".";
                            var pdfStream = new MemoryStream();
                            using (pdfStream)
                            {
                                richEditServer.ExportToPdf(pdfStream);
                                _log.Info($"Upload {uploadEntity.BlobFileName}");
                                await StorageGateway.SetImageInBlobAsync(message.AccountName, uploadEntity, pdfStream);
                            }

                            pdfStream = new MemoryStream();
                            using (pdfStream)
                            {
                                using (StreamWriter writer = new StreamWriter(pdfStream))
                                {
                                    writer.Write(richEditServer.HtmlText);
                                    writer.Flush();
                                    // The writer leaves the stream at its end after flushing, so
                                    // it is rewound for the upload to read the HTML from the
                                    // start.
                                    pdfStream.Position = 0;

                                    uploadEntity.BlobFileName = string.Format("terms{0}.html", lang.ID);
                                    await StorageGateway.SetImageInBlobAsync(message.AccountName, uploadEntity, pdfStream);
                                }
                            }

                            // Written after both blobs, so if an upload throws, the checksum stays
                            // unrecorded and the version still counts as changed the next time it
                            // is examined; the row carries the HTML file name.
                            uploadEntity.BlobFileName = string.Format("terms{0}.html", lang.ID);
                            await StorageGateway.SetImageInTable(message.AccountName, uploadEntity);
                        }
                    }
                }
            }
        }
    }
}

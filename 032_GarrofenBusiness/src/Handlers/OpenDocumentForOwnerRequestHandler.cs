/*
 * Returns a short-lived public link to an owner's PDF for one reservation, rendering it again when
 * the stored copy is missing or older than the reservation's last change. The handler finds the
 * owner by OpenId, checks that the reservation belongs to that owner, and picks a layout from the
 * reservation status. If the cache is stale, it posts a generation request to the report server.
 * It then polls the GeneratedDocument table for a matching row and copies that file to the cached
 * blob name.
 */
using System;
using System.Data.Entity;
using System.IO;
using System.Net.Http;
using System.Text;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack;
using ServiceStack.Logging;
using Garrofen.Data.Interfaces;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Gateways.Interfaces.StorageBlob;
using Garrofen.Business.Interfaces.DocumentsGenerateCommand;
using Microsoft.Extensions.Configuration;

namespace Garrofen.Business.Handlers
{
    public class OpenDocumentForOwnerRequestHandler : IHandleAsync<OpenDocumentForOwnerRequest, string>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _UnitOfWork;

        private readonly IStorageBlobGateway _storageBlobGateway;
        private readonly IStorageBlobGateway _storageBlobGatewayDocuments;

        private readonly ISettingsController _settingsController;
        private readonly HttpClient _httpclient;

        private readonly IHaveConnectionString _connectionString;
        private readonly IConfiguration _configuration;
        public OpenDocumentForOwnerRequestHandler(
            IUnitOfWork unitOfWork,
            IStorageBlobGatewayProvider storageBlobGatewayProvider,
            IProvideHttpClient httpClientProvider,
            IHaveConnectionString connectionString,
            IConfiguration configuration,
            ISettingsController settingsController
            )
        {
            _UnitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
            _configuration = configuration;
            _connectionString = connectionString;
            // The HTTP client comes from a provider and may be shared, so its default headers are
            // set under a lock further down.
            _httpclient = httpClientProvider.GetClient(HttpClientType.Reportserver);
            _storageBlobGateway = storageBlobGatewayProvider.GetBlobGateway(StorageBlobGatewayType.Documents);
            // Both gateways are requested with the same Documents type. One is used to download
            // the rendered file, the other to store and link the cached copy.
            _storageBlobGatewayDocuments = storageBlobGatewayProvider.GetBlobGateway(StorageBlobGatewayType.Documents);
            _settingsController = settingsController;
        }
        public async Task<string> Handle(OpenDocumentForOwnerRequest message)
        {
            _log.Info("GetBijlageRequestHandler", message);

            var ownerId = await _UnitOfWork.Klant.FindWhere(k => k.KlantType == 1 && k.Openid == message.OpenId).Select(k => k.ID).FirstOrDefaultAsync();
            // Access holds when the owner is either the booking customer or the invoice customer
            // of that reservation. Only its ID, last-modified time and status are loaded.
            var reservation =
                await _UnitOfWork.Reservering.FindWhere(r => (r.KlantID == ownerId || (r.FactuurKlantID != null && r.FactuurKlantID.Value == ownerId)) && r.ID == message.DocumentId).Select(r => new { r.ID, r.DatumtijdLaatstGewijzigd, r.Status }).FirstOrDefaultAsync();
            // An empty string tells the caller there is nothing to open.
            if (reservation == null)
                return "";

            var setting = _settingsController.GetSettingsOnline();

            int layoutid;
            // Only the three invoice statuses map to owner layouts. Any other status, or an unset
            // layout setting, yields -1, which still flows into the blob name and the generation
            // request.
            switch ((ReserveringStatus)reservation.Status)
            {
                case ReserveringStatus.Factuur:
                    layoutid = setting.OwnerLayoutInvoice.GetValueOrDefault(-1);
                    break;
                case ReserveringStatus.AanvullendeFactuur:
                    layoutid = setting.OwnerLayoutExtraInvoice.GetValueOrDefault(-1);
                    break;
                case ReserveringStatus.EindAfrekening:
                    layoutid = setting.OwnerLayoutEndInvoice.GetValueOrDefault(-1);
                    break;
                default:
                    layoutid = -1;
                    break;
            }

            // The first online-settings user name serves as the storage identifier passed to every
            // blob call here.
            var identifiercact = await _UnitOfWork.InstellingenOnline.FindAll().Select(i => i.Gebruikersnaam).FirstOrDefaultAsync();
            // For example, layout 12 and document 345 give "ownerdocument_12_345.pdf", so each
            // layout and document pair keeps one cached file.
            var identifierloc = $"ownerdocument_{layoutid}_{message.DocumentId}.pdf";

            // A null last-modified time becomes DateTimeOffset.MinValue, which always counts as
            // older than the reservation and forces regeneration.
            if (!_storageBlobGateway.FileExists(identifierloc, identifiercact) || (_storageBlobGateway.FileLastModified(identifierloc, identifiercact) ?? DateTimeOffset.MinValue).UtcDateTime < reservation.DatumtijdLaatstGewijzigd)
            {
                // A fresh GUID name lets the poll below match exactly this request's output row.
                var documentidentifier = $"{Guid.NewGuid()}.pdf";
                // The lock uses a static object, so handler instances cannot interleave the
                // remove-then-add sequence. Removing first keeps each header to a single value.
                lock (_Lock)
                {
                    _httpclient.DefaultRequestHeaders.Remove("WebApiSecret");
                    _httpclient.DefaultRequestHeaders.Remove("databaseName");
                    _httpclient.DefaultRequestHeaders.Remove("serverName");

                    _httpclient.DefaultRequestHeaders.Add("WebApiSecret", _configuration["WebResportsSecret"]);
                    _httpclient.DefaultRequestHeaders.Add("databaseName", _connectionString.Database);
                    _httpclient.DefaultRequestHeaders.Add("serverName", _connectionString.Server);
                }


                // Enums are serialised as integers inside this scope, so the queue message's enum
                // fields reach the report server as numbers.
                using (ServiceStack.Text.JsConfig.With(new ServiceStack.Text.Config { TreatEnumAsInteger = true }))
                {

                    // The response is not inspected; success is detected only by the row appearing
                    // in the poll.
                    await _httpclient.PostAsync(_configuration["WebReportsUrl"] + "requestdocument/",
                        new StringContent(
                            new DocumentGenerateQueueMessage
                            {
                                DocumentIdentifier = documentidentifier,
                                DocumentType = DocumentType.Document,
                                DocumentTypeID = layoutid,
                                GenerateType = DocumentGenerateType.Print,
                                ReservationID = reservation.ID,
                                ReservationStatus = (ReserveringStatus)reservation.Status
                            }.ToJson(),
                            Encoding.UTF8,
                            "application/json"));
                }

                GeneratedDocument gendocument;
                var counter = 0;
                // The loop runs at most 60 queries with a 500 ms wait after each, about 30 seconds
                // in total.
                do
                {
                    gendocument = await _UnitOfWork.GeneratedDocument.FindWhere(d => d.DocumentIdentifier == documentidentifier).FirstOrDefaultAsync();
                    await Task.Delay(500);
                    counter++;
                }
                while (gendocument == null && counter < 60);

                // The whole rendered file is read into memory and uploaded under the cached name.
                using (var ms = new MemoryStream(_storageBlobGatewayDocuments.DownloadFile(gendocument.FileName)))
                    await _storageBlobGateway.UploadFileAsync(identifierloc, "application/pdf", ms, identifiercact);
            }

            // The link expires three minutes after it is created.
            return _storageBlobGateway.GetPublicUrl(identifierloc, DateTimeOffset.UtcNow.AddMinutes(3), identifiercact);
        }

        /// <summary>
        /// Static, so the one lock is shared by every handler instance.
        /// </summary>
        private static object _Lock = new object();
    }
}

/*
 * Turns an attachment id into a short-lived public download link for an owner identified by
 * OpenId. It first finds the owner's customer id. It then looks for the attachment linked directly
 * to that owner, or failing that, linked to a reservation where the owner is the customer or the
 * invoice customer. If the blob is missing from storage, the stored bytes are uploaded first. An
 * empty string means no matching attachment.
 */
using System;
using System.Data.Entity;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Gateways.Interfaces.StorageBlob;
using Garrofen.Messaging.Interfaces;
using Garrofen.Shared;
using ServiceStack.Logging;
using Garrofen.Business.Helpers;

namespace Garrofen.Business.Handlers
{
    public class OpenBijlageForOwnerRequestHandler : IHandleAsync<OpenBijlageForOwnerRequest, string>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _UnitOfWork;
        private readonly IStorageBlobGateway _storageBlobGateway;
        private readonly ISettingsController _settingsController;
        public OpenBijlageForOwnerRequestHandler(IUnitOfWork unitOfWork, IStorageBlobGatewayProvider storageBlobGatewayProvider, ISettingsController settingsController)
        {
            _UnitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
            _settingsController = settingsController;
            _storageBlobGateway = storageBlobGatewayProvider.GetBlobGateway(StorageBlobGatewayType.Documents);
        }

        public async Task<string> Handle(OpenBijlageForOwnerRequest message)
        {
            _log.Info("GetBijlageRequestHandler", message);

            var ownerId = await _UnitOfWork.Klant.FindWhere(k => k.KlantType == (int)KlantType.Eigenaar && k.Openid == message.OpenId).Select(k => k.ID).FirstOrDefaultAsync();

            string result = null;

            // int.Parse throws on a non-numeric id, and nothing here catches it.
            var bijlageId = int.Parse(message.AttachmentId);

            var targetAttachment = await _UnitOfWork.Bijlage.FindWhere(k => k.ID == bijlageId && k.BusinessId == ownerId).Select(b => new { b.ID, b.Naam }).FirstOrDefaultAsync();


            if (targetAttachment == null)
            {
                // Left unawaited, this stays a deferred query, so its Contains check becomes part
                // of the attachment query below.
                var invoiceIds = _UnitOfWork.Reservering.FindWhere(r => r.KlantID == ownerId || (r.FactuurKlantID != null && r.FactuurKlantID.Value == ownerId)).Select(r => r.ID);

                targetAttachment = await _UnitOfWork.Bijlage.FindWhere(k => k.ID == bijlageId && invoiceIds.Contains(k.BusinessId)).Select(b => new { b.ID, b.Naam }).FirstOrDefaultAsync();
            }

            if (targetAttachment == null)
            {
                return "";
            }

            // Blob name example: ID 12 with Naam "plan.pdf" gives "attachment__12_plan.pdf".
            var bijlageName = $"attachment__{targetAttachment.ID}_{targetAttachment.Naam}";

            var storageAccountName = _settingsController.GetSettingsOnline().Gebruikersnaam;

            if (!_storageBlobGateway.FileExists(bijlageName, storageAccountName))
            {
                string extension = "";
                // For "plan.v2.pdf" the last segment "pdf" is used. A name without a dot, such as
                // "readme", is passed whole as the extension.
                if (targetAttachment.Naam.Contains("."))
                {
                    extension = targetAttachment.Naam.Split(new char[] { '.' }).Last();
                }
                else
                {
                    extension = targetAttachment.Naam;
                }

                // The full entity, with its Bestand bytes, is loaded only when an upload is
                // actually needed.
                var targetBijlage = _UnitOfWork.Bijlage.FindById(targetAttachment.ID);

                using (var mStream = new MemoryStream(targetBijlage.Bestand))
                {
                    await _storageBlobGateway.UploadFileAsync(bijlageName, extension.GetMimeType(), mStream, storageAccountName);
                }
            }
            
            // The account name for the link comes from the first InstellingenOnline row, read
            // through the unit of work.
            var gebruikersnaam = await _UnitOfWork.InstellingenOnline.FindAll().Select(i => i.Gebruikersnaam).FirstOrDefaultAsync();

            // The expiry passed in is three minutes after the current UTC time.
            result = _storageBlobGateway.GetPublicUrl(bijlageName, DateTimeOffset.UtcNow.AddMinutes(3), gebruikersnaam);

            return result;
        }
    }
}

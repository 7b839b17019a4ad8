/*
 * Request typed to a List of Attachment, carrying a reservation guid, a check value, an attachment
 * name and the file.
 */
using System.Collections.Generic;
using Garrofen.Api.Services;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class AddAttachment : IRespondWith<List<Attachment>>
    {
        public string ResGuid { get; set; }
        /// <summary>The reservation guid (ResGuid) as the attachment handlers name it.</summary>
        public string BnrGuid { get => ResGuid; set => ResGuid = value; }
        public string ResCheck { get; set; }
        public string AttachmentName { get; set; }
        public string File { get; set; }
    }
}

/*
 * Email calls for a reservation. GetEmailPrefill returns an Email built for a reservation, layout
 * and document type. SendEmailRequest sends an Email together with the document selection fields
 * also found on RequestDocument. Both use the same Email class, so a prefilled Email can be edited
 * and sent back in the same shape.
 */
using System.Collections.Generic;
using Garrofen.Models;
using ServiceStack;

namespace Garrofen.Web.Api.ServiceModel
{
    [HasUserRights("Planbord.Reserveringen")]
    [Route("/SendEmailRequest")]
    [Authenticate]
    [OpenDatabase]
    public class SendEmailRequest : IReturn<SendEmailRequestResponse>
    {
        public DocumentType DocumentType { get; set; }
        /// <summary>
        /// Nullable here, unlike the int DocumentTypeId on RequestDocument.
        /// </summary>
        public int? DocumentTypeId { get; set; }
        public int ReservationId { get; set; }
        public string DocumentIdentifier { get; set; }
        public int ReservationStatusId { get; set; }

        public Email Email { get; set; }
    }

    public class SendEmailRequestResponse
    {
        public ResponseStatus ResponseStatus { get; set; }
    }

    [Route("/GetEmailPrefill")]
    [Authenticate]
    [OpenDatabase]
    public class GetEmailPrefill : IReturn<GetEmailPrefillResponse>
    {
        public int ReservationId { get; set; }
        public int LayoutId { get; set; }
        public DocumentType DocumentType { get; set; }
    }

    public class GetEmailPrefillResponse
    {
        public Email Result { get; set; }

        public ResponseStatus ResponseStatus { get; set; }
    }

    public class Email
    {
        public string ToEmailAddress { get; set; }
        public string CcEmailAddress { get; set; }
        /// <summary>
        /// A flag only. The address used for the blind copy is not part of this DTO.
        /// </summary>
        public bool ShouldBccUser { get; set; }
        public string Subject { get; set; }
        public string Text { get; set; }
        public bool IsHtml { get; set; }
        public string Mailtemplate { get; set; }
        /// <summary>
        /// Attachments are referenced by layout id only. No file content travels in this DTO.
        /// </summary>
        public IEnumerable<int> AttachmentLayoutIds { get; set; }
    }
}

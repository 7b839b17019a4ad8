using System.Collections.Generic;
using Garrofen.Api.Services;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    /// <summary>
    /// Access is keyed by the reservation guid together with a check value.
    /// </summary>
    public class GetAttachments : IRespondWith<List<Attachment>>
    {
        public string ResGuid { get; set; }
        /// <summary>The reservation guid (ResGuid) as the attachment handlers name it.</summary>
        public string BnrGuid { get => ResGuid; set => ResGuid = value; }
        public string ResCheck { get; set; }
    }
}

using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    /// <summary>
    /// Returns a token string for uploading one named file to a reservation.
    /// </summary>
    public class GetSasTokenForUpload : IRespondWith<string>
    {
        public string ResGuid { get; set; }
        /// <summary>The reservation guid (ResGuid) as the attachment handlers name it.</summary>
        public string BnrGuid { get => ResGuid; set => ResGuid = value; }
        public string ResCheck { get; set; }
        public string FileName { get; set; }
    }
}

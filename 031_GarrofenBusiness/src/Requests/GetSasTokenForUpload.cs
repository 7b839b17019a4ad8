using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    /// <summary>
    /// Returns a token string for uploading one named file to a reservation.
    /// </summary>
    public class GetSasTokenForUpload : IRespondWith<string>
    {
        public string ResGuid { get; set; }
        public string ResCheck { get; set; }
        public string FileName { get; set; }
    }
}

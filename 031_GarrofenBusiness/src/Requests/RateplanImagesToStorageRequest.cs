/*
 * Message with no response type, carrying only an account name.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class RateplanImagesToStorageRequest : IRequest
    {
        public string AccountName { get; set; }
    }
}

/*
 * An IRequest message carrying only an account name, like the other ImagesToStorage requests.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class SettingsImagesToStorageRequest :IRequest
    {
        public string AccountName { get; set; }
    }
}

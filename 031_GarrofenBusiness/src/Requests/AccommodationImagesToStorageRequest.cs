/*
 * Names an account and an optional entity id, and declares no result type.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class AccommodationImagesToStorageRequest : IRequest
    {
        public string AccountName { get; set; }
        public int? EntityId { get; set; }
    }
}

/*
 * An IRequest message carrying only an owner account id.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class SyncTapKeyRequest : IRequest
    {
        public string OwnerAccountId { get; set; }
    }
}
